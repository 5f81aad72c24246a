' Wraps an Outlook session and fetches one appointment or contact by its numeric item id, given as
' a string; Dispose releases the session.
Imports InTheHand.WindowsMobile.PocketOutlook

Public Class cls_PO

    Public PO As New OutlookSession()

    Public Function LoadOneItem(ByVal type As PimType, ByVal ItemID As String) As Object

        Select Case type
            Case PimType.Appointment
                ' CInt throws on a non-numeric id, and a type outside these two cases returns
                ' Nothing.
                Return CType(PimItem.FromItemId(New ItemId(CInt(ItemID))), Appointment)
            Case PimType.Contact
                Return CType(PimItem.FromItemId(New ItemId(CInt(ItemID))), Contact)
        End Select
    End Function
    Public Sub Dispose()
        PO.Dispose()
    End Sub
End Class
Public Enum PimType
    Contact = 0
    Appointment = 1
End Enum
