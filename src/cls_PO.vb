Imports InTheHand.WindowsMobile.PocketOutlook

Public Class cls_PO

    Public PO As New OutlookSession()

    ''' <summary>
    ''' ItemID must hold an integer item id, because CInt throws otherwise.
    ''' </summary>
    Public Function LoadOneItem(ByVal type As PimType, ByVal ItemID As String) As Object

        Select Case type
            Case PimType.Appointment
                Dim appt As Appointment = CType(PimItem.FromItemId(New ItemId(CInt(ItemID))), Appointment)
                Return appt
            Case PimType.Contact
                Dim cont As Contact = CType(PimItem.FromItemId(New ItemId(CInt(ItemID))), Contact)
                Return cont
        End Select
    End Function
    ''' <summary>
    ''' Releases the OutlookSession held by PO.
    ''' </summary>
    Public Sub Dispose()
        PO.Dispose()
    End Sub
End Class
Public Enum PimType
    Contact = 0
    Appointment = 1
End Enum
