' Holds the application's shared state and its startup. main builds the main form, loads the color
' scheme and database handler, and reads menu style and sound flag from the config row with fldID
' 0. It then runs the form, and once the message loop ends it writes dsetData back to
' db_miniCal.xml and disposes the Outlook session. The settings form changes menuStyle, PlaySound
' and that same row, so its changes reach disk only through this final write. Helpers supply the
' assembly folder and version, menu sounds, a color-keyed bitmap copy, a screen-shape class and a
' platform guess.
Imports System.Windows.Forms
Imports System.Data
Imports System.Reflection
Imports System.Drawing
Imports System.IO
Imports System.ComponentModel
Imports System.Globalization


Imports cylaRia.int
Imports cylaRia.dev
Imports cylaRia.int.ColorSelector

Module modMain

    Public frmMain As frm_Main
    Public clsLang As New int_pW_LanguageText("miniCal")
    Public PO As New InTheHand.WindowsMobile.PocketOutlook.OutlookSession
    Public clsDB As int_pW_DatabaseHandling
    Public sAppPath As String
    Public swFirstRun As Boolean = False
    Public menuStyle As MenuDesign
    Public PlaySound As Boolean
    Public colors As cylaRia.int.ColorSelector.cls_ColorScheme
    Public currType As CalTypes
    Public dsetData As DataSet
    Private MenuSound As New OpenNETCF.Media.SoundPlayer
    Public License As cylaRia.dev.License
    ' Placeholder: supply the product key bytes (64 bytes)
    Public barrRPN As Byte() = New Byte(63) {}
    ''' <summary>
    ''' Module fields initialize in declaration order, so clsLang already exists when its LangKey is
    ''' read here.
    ''' </summary>
    Public langKey As String = clsLang.LangKey
    ''' <summary>
    ''' Taken from the current culture's currency format, e.g. a comma under a culture that writes
    ''' decimals with commas.
    ''' </summary>
    Public intDecimal As String = NumberFormatInfo.CurrentInfo.CurrencyDecimalSeparator
    Private readyState As Boolean = False
    Public swDBEventEnabled As Boolean = False

    Private Declare Function SystemParametersInfo Lib "CoreDll" (ByVal uiAction As Integer, ByVal uiParam As Integer, ByVal pvParam As String, ByVal fWinIni As Integer) As Integer

    Private Const SPI_GETPLATFORMTYPE As Integer = &H101

    Enum SizeMode
        Landscape
        Square
        Portrait
    End Enum

    Enum Soundtype
        MenuPopUp
        MenuSelect
    End Enum

    Public Enum Platform
        Unknown = -1
        PocketPC2000
        PocketPC2002
        WinMobile2003
        WinMobile5
    End Enum

    Public Enum CalTypes
        Appointment
        Task
    End Enum

    Public Enum MenuDesign
        cylaRia
        WinMobile5
    End Enum

    Public Sub main()
        frmMain = New frm_Main
        currType = CalTypes.Appointment
        sAppPath = AppPath()
        colors = New cls_ColorScheme(sAppPath & "\colors.xml")
        ' Default style, overwritten below by the value stored in the config row.
        menuStyle = MenuDesign.cylaRia
        clsDB = New int_pW_DatabaseHandling(sAppPath & "\db_miniCal.xml")
        Dim dRow As DataRow
        ' The database handler is created before tblConfigs is read; the row with fldID 0 must
        ' exist or indexing the empty Select result throws.
        dRow = dsetData.Tables("tblConfigs").Select("fldID = 0")(0)
        menuStyle = CType(dRow.Item("fldMenuStyle"), MenuDesign)
        PlaySound = CType(dRow.Item("fldPlayMenuSound"), Boolean)
        frmMain.PreLoad()
        System.Windows.Forms.Application.Run(frmMain)
        ' Runs only after the main form closes, so settings saved in the dialog reach the XML file
        ' here.
        dsetData.WriteXml(sAppPath & "\db_miniCal.xml")
        PO.Dispose()
    End Sub
    Public Function AppPath() As String
        ' Returns the folder without a trailing backslash, which is why callers prefix file names
        ' with a backslash.
        Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
    End Function

    Public Function GetVersion() As String
        Dim strVer() As String
        Dim strName As String = System.Reflection.Assembly.GetExecutingAssembly.FullName
        ' FullName reads like "name, Version=a.b.c.d, Culture=..., PublicKeyToken=..."; element 1
        ' of the comma split is " Version=a.b.c.d", and removing " Version=" leaves a.b.c.d.
        strVer = strName.Split(",")
        Return strVer(1).Replace(" Version=", "")
    End Function

    ''' <summary>
    ''' Does nothing when PlaySound is off; otherwise each sound type points the shared player at a
    ''' device WAV file and plays it.
    ''' </summary>
    Public Sub PlayMenuSound(ByVal type As Soundtype)
        If PlaySound = True Then
            Select Case type
                Case Soundtype.MenuPopUp
                    MenuSound.SoundLocation = "\Windows\MenuPop.wav"
                    MenuSound.Play()
                Case Soundtype.MenuSelect
                    MenuSound.SoundLocation = "\Windows\hwandsw.wav"
                    MenuSound.Play()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns a new bitmap the caller must dispose; bmp itself is only read despite being passed
    ''' ByRef.
    ''' </summary>
    Public Function FakeTransparency(ByRef bmp As Bitmap, ByVal bgcolor As Drawing.Color) As Bitmap
        Dim ia As System.Drawing.Imaging.ImageAttributes
        Dim rect As Rectangle
        Dim bg As SolidBrush
        Dim transclr As Color
        Dim nB As New Bitmap(bmp.Width, bmp.Height)
        Dim g As Graphics = Graphics.FromImage(nB)
        rect = New Rectangle(0, 0, bmp.Width, bmp.Height)
        bg = New SolidBrush(bgcolor)
        g.FillRectangle(bg, rect)
        ia = New System.Drawing.Imaging.ImageAttributes
        ' Pixel (1,1) becomes the key color, so bmp must be at least 2x2; every pixel of that
        ' color is skipped by DrawImage and shows the bgcolor fill underneath.
        transclr = bmp.GetPixel(1, 1)
        ia.SetColorKey(transclr, transclr)
        rect = New Rectangle(0, 0, bmp.Width, bmp.Height)
        g.DrawImage(bmp, rect, 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel, ia)
        g.Dispose()
        bg.Dispose()
        ia.Dispose()
        Return nB
    End Function

    ''' <summary>
    ''' If anything throws, the function ends without a Return and yields SizeMode's default value,
    ''' Landscape.
    ''' </summary>
    Public Function GetScreenMode(ByRef currForm As Form) As SizeMode
        Try
            ' Ratio is height over width: 240x320 gives 1.33 and Portrait, 240x240 gives 1 and
            ' Portrait, 320x240 gives exactly 0.75 and Landscape, since Square needs a ratio
            ' strictly between 0.75 and 1.
            If currForm.Height / currForm.Width > 0.75 And currForm.Height / currForm.Width < 1 Then
                Return SizeMode.Square
            ElseIf currForm.Height / currForm.Width >= 1 Then
                Return SizeMode.Portrait
            Else
                Return SizeMode.Landscape
            End If
        Catch ex As Exception
        End Try
    End Function

    Public Function GetPlatform() As Platform
        ' A buffer of spaces that the API fills with the platform type string; its length is
        ' passed as the buffer size.
        Dim strType As String = "                                   "
        Dim strname As String = String.Empty
        Dim oVersion As OperatingSystem

        oVersion = Environment.OSVersion

        If SystemParametersInfo(SPI_GETPLATFORMTYPE, strType.Length, strType, 0) <> 0 Then
            ' Trailing NULs and padding are stripped before the comparisons with "PocketPC".
            strname = strType.TrimEnd(Chr(0), " "c)

            Debug.WriteLine(strType)
            ' OS major 3 or 4 is refined by the platform string, major 5 maps straight to
            ' WinMobile5, and any other major or a failed call falls through to Unknown.
            Select Case oVersion.Version.Major
                Case 3
                    If strname = "PocketPC" Then
                        Return Platform.PocketPC2002
                    Else
                        Return Platform.PocketPC2000
                    End If
                Case 4
                    If strname = "PocketPC" Then
                        Return Platform.WinMobile2003
                    Else
                        Return Platform.Unknown
                    End If
                Case 5
                    Return Platform.WinMobile5
            End Select
        End If
        Return Platform.Unknown
    End Function

End Module
