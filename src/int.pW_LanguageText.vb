' Loads localized UI text for a product from an XML file in the application folder, named after
' the current culture's two-letter code, and falls back to the English file. For culture de-DE the
' file is ProductName.DE.xml. getMessage reads the column named TextID from the first row of the
' first table and turns each NEWLINE marker into a line break.
Imports System.IO
Imports System.Reflection
' A namespace of its own, so that in the forms the name means mod_Main's instance of the class.
Namespace int
Public Class int_pW_LanguageText
    Dim dsetData As DataSet
    Dim strFileName As String
    Dim LanguageID As String
    Dim boolError As Boolean

    Sub New(ByVal ProductName As String)
        LanguageID = System.Globalization.CultureInfo.CurrentCulture.ToString.Substring(0, 2)
        strFileName = AppPath() + "\" + ProductName + "." + LanguageID.ToUpper + ".xml"
        dsetData = New DataSet(ProductName)
        Try
            dsetData.ReadXml(strFileName)
        Catch ex As Exception
            Try
                dsetData.ReadXml(AppPath() + "\" + ProductName + ".EN.xml")
            Catch ex2 As Exception
                ' If both files are unreadable, every later getMessage call returns the language
                ' error marker.
                boolError = True
            End Try
            Return
        End Try
    End Sub

    Public Function getMessage(ByVal TextID As String) As String
        If boolError = True Then
            Return "***ERR LANG***"
        End If
        Dim dtTable As DataTable = dsetData.Tables(0)

        Try
            Dim strReturn As String = dtTable.Rows(0).Item(TextID)
            strReturn = strReturn.Replace("NEWLINE", vbNewLine)
            Return strReturn
        Catch ex As Exception
            Return "***ERR POS***"
        End Try

    End Function
    Private Shared Function AppPath() As String
        AppPath = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
    End Function
End Class
End Namespace
