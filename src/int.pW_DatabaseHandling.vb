' Makes sure the birthday database file exists beside the executable and opens a connection to it
' as soon as the class is constructed. When the file is missing, createDatabase copies a bundled
' template chosen by GetPlatform and sets swFirstRun, and only then does the constructor connect.
' The open AdoceConnection stays in the public conDatabase field for other code to use. Failures
' are shown in message boxes rather than thrown.
Imports InTheHand.Data.Adoce
Imports System.IO
Imports System.Reflection
Public Class int_pW_DatabaseHandling
    Public conDatabase As AdoceConnection

    Sub New()
        Try
            ' The existence check must come first, because File.Copy without overwrite throws when
            ' the target file already exists.
            If existsDataBase() = True Then
                connectDataBase(True)
            Else
                If createDatabase() = True Then
                    connectDataBase(True)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message())
        End Try
    End Sub

    Private Function existsDataBase() As Boolean
        Return File.Exists(AppPath() + "\dbMyBirthdays.cdb")
    End Function

    Public Function GetGuid() As String
        Return OpenNETCF.GuidEx.NewGuid.ToString
    End Function

    Private Function AppPath() As String
        ' Gives the folder of the running assembly, so every database path is relative to the
        ' install location.
        AppPath = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
    End Function

    Private Function createDatabase() As Boolean
        Try
            Select Case GetPlatform()
                ' Pocket PC 2000 and 2002 share the 2002 template, and every other platform gets
                ' the 2003 one.
                Case Platform.PocketPC2000
                    File.Copy(AppPath() + "\MyBirthdays2002.cdb", AppPath() + "\dbMyBirthdays.cdb")
                    swFirstRun = True
                    Return True
                Case Platform.PocketPC2002
                    File.Copy(AppPath() + "\MyBirthdays2002.cdb", AppPath() + "\dbMyBirthdays.cdb")
                    swFirstRun = True
                    Return True
                Case Else
                    File.Copy(AppPath() + "\MyBirthdays2003.cdb", AppPath() + "\dbMyBirthdays.cdb")
                    swFirstRun = True
                    Return True
            End Select
        Catch ex As Exception
            MessageBox.Show("Database not found. Contact vendor: http://support.vendor.example", "Database error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ' Returning False after asking to exit keeps the constructor from opening a file that
            ' was never copied.
            System.Windows.Forms.Application.Exit()
            Return False
        End Try
    End Function
    Private Function connectDataBase(ByVal boolStatus As Boolean) As Boolean
        If boolStatus = True Then
            Try
                Dim strConnectionPath As String
                strConnectionPath = AppPath() + "\dbMyBirthdays.cdb"
                conDatabase = New AdoceConnection()

                conDatabase.Open(strConnectionPath)
                Return True
            Catch ex As Exception
                ' A failed open is shown, as the constructor's summary says, and gives False.
                MessageBox.Show(ex.Message())
                Return False
            End Try
        ElseIf boolStatus = False Then
            Try
                conDatabase.Close()
            Catch ex As Exception

            End Try
        End If
    End Function
End Class
