' Stand-in for the licence component of cylaRia.dev. The licence check stays in force: this
' stand-in always refuses, so the program stays unregistered. OWNER_NAME is this machine's user
' name, standing for the device owner's.

Namespace cylaRia.dev

    Public Class License

        Public Sub New(ByVal company As String, ByVal product As String, ByVal key() As Byte)
        End Sub

        Public ReadOnly Property REGISTERED As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property OWNER_NAME As String
            Get
                Return Environment.UserName
            End Get
        End Property

        ''' <summary>Refuses every key.</summary>
        Public Function Register(ByVal key As String) As Boolean
            Return False
        End Function

        Public Sub UnRegister()
        End Sub

    End Class

End Namespace
