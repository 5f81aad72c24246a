CREATE TABLE tblContacts (fldContID TEXT PRIMARY KEY, fldOID TEXT DEFAULT '', fldLastName TEXT, fldFirstName TEXT, fldFileAs TEXT, fldBirthday DATETIME, fldAnniversary DATETIME, fldReminderSet BIT, fldBDayAppID TEXT, fldAnniAppID TEXT);
CREATE TABLE tblAppointments (fldEventID TEXT PRIMARY KEY, fldAppOID TEXT, fldContID TEXT, fldText TEXT, fldDefApp BIT);
