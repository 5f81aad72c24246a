Imports InTheHand.Notification
Imports cylaRia.dev
Imports cylaRia.int.ColorSelector
Imports InTheHand.Data.Adoce
Imports System.Data
Imports System.Windows.Forms
Imports InTheHand.WindowsMobile.PocketOutlook

''' <summary>
''' Holds the shared state that forms and helpers read directly, along with startup and utility
''' functions.
''' </summary>
Module mod_Main

#Region " Public and module variables "

	Public frmMain As New frm_Main
	Public swFirstRun As Boolean = False

	Public DBaseHandling As New int_pW_DatabaseHandling
	''' <summary>
	''' Module fields start in declaration order, so DBaseHandling has to come before this line,
	''' which reads its connection.
	''' </summary>
	Public intConDatabase As AdoceConnection = DBaseHandling.conDatabase

	''' <summary>
	''' Takes the first two characters of the culture name, such as "de" from "de-DE".
	''' </summary>
	Private LangID As String = System.Globalization.CultureInfo.CurrentCulture.ToString.Substring(0, 2)
	Public intColors As New pW_cls_Colors

	Public int_pW_LanguageText As New int_pW_LanguageText("myBirthdays")
	Public intRegion As String = System.Globalization.RegionInfo.CurrentRegion.ToString
	Public intCulture As String = System.Globalization.CultureInfo.CurrentCulture.ToString
	Public intLanguage As String = System.Globalization.CultureInfo.CurrentCulture.ToString.Substring(0, 2)

#End Region 'Public and module variables

#Region " Licensing "

	' -, do not remove "Private"!
	Private barrRPN() As Byte = New Byte() {0}
	Public License As License = _
	  New License("cylaRia", "myBirthdays", barrRPN)

#End Region

    ''' <summary>
    ''' Shows the main form only when the database connection exists and is open. Otherwise the
    ''' application exits without showing any UI. clsPO is disposed after Application.Run returns,
    ''' when the main form has closed.
    ''' </summary>
    Sub main()
        If intConDatabase IsNot Nothing AndAlso intConDatabase.State = ConnectionState.Open Then
            Application.Run(frmMain)
            Application.DoEvents()
            frmMain.clsPO.Dispose()
            Application.Exit()
        Else
            Application.Exit()
        End If

    End Sub

#Region "public/shared functions"

    ''' <summary>
    ''' Paints bmp over a solid bgcolor so that its key color shows the background. Callers get a
    ''' new bitmap that they must dispose, and bmp is left unchanged.
    ''' </summary>
    Public Function FakeTransparency(ByRef bmp As System.drawing.Bitmap, ByVal bgcolor As System.Drawing.Color) As System.Drawing.Bitmap
        Dim FakeBMP As New System.Drawing.Bitmap(bmp.width, bmp.height)
        'Get a graphics context from the image so that we can draw over it
        Dim gr As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(FakeBMP)
        'Draw a filled rectangle
        Dim r As New System.Drawing.Rectangle(0, 0, bmp.width, bmp.height)
        Dim b As New System.Drawing.SolidBrush(bgcolor)
        gr.FillRectangle(b, r)

        'Draw the original image. Use an Imaging attributes object to make sure that
        'one of the colours of the image is treated as transparent
        Dim attr As New System.Drawing.Imaging.ImageAttributes
        ' The pixel at (1,1) sets the transparent color, so bmp must be at least 2x2 pixels.
        Dim c As System.Drawing.Color = bmp.GetPixel(1, 1)
        attr.SetColorKey(c, c)
        Dim rcDest As New System.Drawing.Rectangle(0, 0, bmp.width, bmp.height)
        gr.DrawImage(bmp, rcDest, 0, 0, bmp.width, bmp.height, System.Drawing.GraphicsUnit.Pixel, attr)
        attr.Dispose()
        b.Dispose()
        gr.Dispose()
        Return FakeBMP
    End Function

    Public Function AppPath() As String
        Dim l_strPath As String
        l_strPath = System.IO.Path.GetDirectoryName( _
        System.Reflection.Assembly.GetExecutingAssembly.Location)
        Return l_strPath
    End Function

    ''' <summary>
    ''' An assembly full name is comma separated, and its second part is " Version=..."; removing
    ''' that prefix leaves only the version number.
    ''' </summary>
    Public Function GetVersion() As String
        Dim stRet As String = System.Reflection.Assembly.GetExecutingAssembly.FullName
        Dim stAr() As String = stRet.Split(",".ToCharArray)
        Dim stVer As String = stAr(1).Replace(" Version=", "")
        Return stVer
    End Function

    Public Enum Platform
        Unknown = -1
        PocketPC2000 = 0
        PocketPC2002 = 1
        WinMobile2003 = 2
        WinMobile5 = 3
    End Enum
    Const SPI_GETPLATFORMTYPE As Int32 = 257
    <Runtime.InteropServices.DllImport("CoreDll", EntryPoint:="SystemParametersInfo", ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
    Private Function SystemParametersInfo(ByVal uiAction As Integer, ByVal uiParam As Integer, _
     <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef pvParam As String, _
     ByVal fWinIni As Int32) As Integer
    End Function
    Public Function GetPlatform() As Platform
        ' The native call writes the platform name into this space-filled buffer, whose length is
        ' passed as uiParam, and ends it with a null character.
        Dim s As String = "                                   "
        Dim platStr As String = String.Empty
        Dim osInfo As OperatingSystem = Environment.OSVersion
        Dim result As Integer = SystemParametersInfo(SPI_GETPLATFORMTYPE, s.Length, s, 0)

        ' A nonzero result converts to True and means the call succeeded. On failure the function
        ' falls through to Unknown.
        If result Then
            platStr = s.Substring(0, s.IndexOf(Chr(0)))  '"PocketPC"
            ' The OS major version picks the branch: major 3 gives 2002 for "PocketPC" and 2000
            ' otherwise, major 4 gives 2003 only for "PocketPC", and major 5 gives WinMobile5
            ' whatever the name is.
            If osInfo.Version.Major = 3 Then 'CE
                If platStr = "PocketPC" Then
                    Return Platform.PocketPC2002
                Else
                    Return Platform.PocketPC2000
                End If
            ElseIf osInfo.Version.Major = 4 Then 'CE.NET
                If platStr = "PocketPC" Then
                    Return Platform.WinMobile2003
                Else
                    Return Platform.Unknown 'We shouldn't get here
                End If
            ElseIf osInfo.Version.Major = 5 Then 'WM5
                Return Platform.WinMobile5
            End If
        End If

        ' Any other major version, and any failed call, ends here.
        Return Platform.Unknown

    End Function

#End Region '"public/shared functions"

End Module
