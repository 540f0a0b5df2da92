' Shared helpers for the program: enumerations for browsers, search modes, windows and result
' views, plus licensing, conversion between colors and hex strings, loading of embedded fonts and
' debug dumps. CheckLicense, TrialDaysLeft and InstallLicense all store their result in the shared
' CurrentLicense, and the first two read LicenseFile with the same parameter block. HexColorValue
' feeds SafeBackgroundColor, and IntValue turns six- or eight-digit hex strings back into ARGB
' integers. GetFont fills the shared FntFC collection and also hands each font to GDI. Most
' helpers catch exceptions, log them through LogError and return Nothing, False or -1 rather than
' throwing.
Imports Infralution.Licensing
Imports System.IO

Partial Public Module Globals

  ''' <summary>
  ''' Registers font bytes held in memory with GDI for this process; pcFonts is ByRef and receives
  ''' the number of fonts added. GetFont ignores the returned handle.
  ''' </summary>
  Private Declare Auto Function AddFontMemResourceEx Lib "Gdi32.dll" ( _
    ByVal pbFont As IntPtr, _
    ByVal cbFont As Int32, _
    ByVal pdv As Int32, _
    ByRef pcFonts As Int32) As IntPtr

#Region "Enumerations"

  ''' <summary>
  ''' BT_NONE (-1) means no browser, and BT_USER sits at 9, apart from the built-in browsers
  ''' numbered 0 to 4.
  ''' </summary>
  Public Enum BrowserTypes
    BT_NONE = -1

    BT_EXPLORER = 0
    BT_FIREFOX = 1
    BT_OPERA = 2
    BT_FLOCK = 3
    BT_CHROME = 4

    BT_USER = 9
  End Enum

  Public Enum FileNameExt
    EXT_KEEP = 0
    EXT_DROP = 1
  End Enum

  Public Enum SearchModes
    SM_SIMPLE = 0
    SM_ADVANCED = 1
    SM_FORM = 2
    SM_MATIC = 3
    SM_HYBRID = 4
  End Enum

  Public Enum StatusDisplayModes
    ''' <summary>
    ''' SM_FIRST and SM_LAST alias the lowest and highest modes so that range checks cover all of
    ''' them; SM_BOTH is 3, the sum of SM_TEXT (1) and SM_ICON (2).
    ''' </summary>
    SM_FIRST = 1

    SM_TEXT = 1
    SM_ICON = 2
    SM_BOTH = 3

    SM_LAST = 3
  End Enum

  Public Enum WindowIDs
    ''' <summary>
    ''' WN_FIRST shares its value with WN_MINI, so a loop from WN_FIRST to WN_LAST visits the ids 1
    ''' to 17 once each.
    ''' </summary>
    WN_FIRST = 1

    WN_MINI = 1
    WN_FULL = 2
    WN_SCRAPBOOK = 3
    WN_QUICKLIST = 4
    WN_GROUPEDIT = 5
    WN_PROVIDER = 6

    WN_SITERANK = 7
    WN_SEARCH_O_MATIC = 8
    WN_CUSTOM = 9
    WN_HYBRID = 10

    WN_SCRIPT_BUILDER = 11
    WN_SCRIPT_MONITOR = 12

    WN_COLOR_FONT = 13
    WN_COLOR_FONT_WEB = 14
    WN_EDIT_COLORS = 15

    WN_OPTIONS = 16
    WN_SAMPLER = 17

    WN_LAST = 17     'make this the last key
  End Enum

  Public Enum FindHosts
    FH_RESULTS = 1
    FH_SCRAPBOOK = 2
  End Enum

  Public Enum FindTypes
    FT_PAGE = 1
    FT_BOOK = 2
    FT_ALL_BOOKS = 3
  End Enum

  Public Enum ResultViews
    RV_TEXT = 0
    RV_ADS = 1
    RV_WEB = 2

    ''' <summary>
    ''' RV_LAST aliases RV_WEB and marks the top of the 0-based view range.
    ''' </summary>
    RV_LAST = 2
  End Enum

  Public Enum FormModes
    FM_MAIN = 0
    FM_MINI = 1
  End Enum

#End Region

  ''' <summary>
  ''' Passed as the product name to EvaluationMonitor and EvaluationDialog.
  ''' </summary>
  Public Const svSelvaDor As String = "SelvaDor"

  ''' <summary>
  ''' TrialDaysLeft and CheckLicense both pass this block unchanged to GetLicense, so both check the
  ''' license file against the same parameters.
  ''' </summary>
  Private Const LICENSE_PARAMETERS As String = _
    "<EncryptedLicenseParameters>" & _
    "  <ProductName>SelvaDor</ProductName>" & _
    "  <RSAKeyValue>" & _
    "    <Modulus>p6m328l4Kd+I8zRflur4SNHhRgnOST5bfthDeaaXKt8s34woh9sQ/nd79HQnsWywGE/5zmSdc4Jsq4/DY3JtdPCEql/JKkTTnwKd6ExAkkeghUvB+0EaZ0XFIYR7l39FDu9BWT1wT7kFK6/kz3N/8nr/nMtA7uHdMDu+VFAafsE=</Modulus>" & _
    "    <Exponent>AQAB</Exponent>" & _
    "  </RSAKeyValue>" & _
    "  <DesignSignature>Ii4jmZLgL7TckmOuUOeHiRHnkOzfYXRl88z8pc9IJwSGkugbUJwRvRGhEShHYxu+HeL/TvreANkyUT/g6j7M+cJlzoynrGWoINFnttFOM4dEB0uUP6t4G0SJrf/c5DDaDAmg091wB1fD9KN25GnRhqRipwyRWh9/B+WWw06QAqU=</DesignSignature>" & _
    "  <RuntimeSignature>I2EL9LMF9dITdx3zv7NG01ZphJg3RMCTveLWMmZD6YgW02mapPDzvYowQSR7JTX0ffRDyxQJ2k3JV1fbNuPliK9nkIJB+b1O+haWddWIAhwUgafUd7M+4MU9FzBGW57FYcX92GWuQXLbYuAd9cPQLXvcKSsANwph5Sbrwy0tJ2E=</RuntimeSignature>" & _
    "  <KeyStrength>7</KeyStrength>" & _
    "</EncryptedLicenseParameters>"

  ''' <summary>
  ''' Each of the nine characters in Chars is replaced by "-", so "a/b:c" gives "a-b-c". A Nothing
  ''' name throws on Replace, which is logged, and the function returns Nothing.
  ''' </summary>
  Public Function FixFileName(ByVal Name As String) As String
    Dim Chars As String = "*|\/" & Chr(34) & "<>?:"

    Try
      For Each Ch As Char In Chars
        Name = Name.Replace(CStr(Ch), "-")
      Next
      Return Name
    Catch ex As Exception
      LogError(ex, Nothing, Nothing)
    End Try
    Return Nothing
  End Function

  Public Function FontExists(ByVal FontName As String) As Boolean

    Try
      ' When the family is not installed, the font falls back to another family, so the
      ' case-insensitive name comparison detects that substitution.
      Dim f As New Font(FontName, 16, FontStyle.Regular)
      Return UCase(f.Name) = UCase(FontName)
    Catch ex As Exception
      Return False
    End Try

  End Function

  Public Sub StartWatch(ByVal Message As String)
    ' Sets the shared StartTime that StopWatch measures from.
    StartTime = DateTime.Now
  End Sub

  Public Sub StopWatch(ByVal Message As String)
    Dim Duration As TimeSpan
    Dim T As DateTime

    Duration = DateTime.Now.Subtract(StartTime)
    T = DateTime.Now
  End Sub

  Public Sub DumpLinks(ByVal Document As HtmlDocument)
    Try
      ' Forwards to the overload for an element collection; a Nothing document throws here and is
      ' logged.
      DumpLinks(Document.Links)
    Catch ex As Exception
      LogError(ex, Nothing, Nothing)
    End Try
  End Sub

  Public Sub DumpLinks(ByVal Links As HtmlElementCollection)
    Dim H As HtmlElement
    Dim Ix As Short = 0

    Try
      ' Debug.WriteLine output appears only in debug builds, and links are numbered from 1.
      For Each H In Links
        Ix += 1S
        Debug.WriteLine(vbCrLf & "Link " & Ix)
        Debug.WriteLine("Name: " & H.Name)
        Debug.WriteLine("OuterText: " & H.OuterText)
        Debug.WriteLine("OuterHtml: " & H.OuterHtml & vbCrLf)
      Next

    Catch ex As Exception
      LogError(ex, Nothing, Nothing)
    End Try
  End Sub

  Public Sub DumpLines(ByVal Lines() As String, Optional ByVal ShowLength As Boolean = False)
    Dim I As Short

    Try
      For I = LBound(Lines) To UBound(Lines)
        If ShowLength Then
          ' The index is padded to three digits, so index 7 of "abc" prints as "007: abc  (3)"
          ' with ShowLength set.
          Debug.WriteLine(Format(I, "000") & ": " & Lines(I) & "  (" & Len(Lines(I)) & ")")
        Else
          Debug.WriteLine(Format(I, "000") & ": " & Lines(I))
        End If
      Next
    Catch ex As Exception
      LogError(ex, Nothing, Nothing)
    End Try
  End Sub

  Public Function Mung(ByVal Source As String) As String
    Dim Ch As String = Nothing
    Dim I As Integer
    Dim Output As String = ""

    Try
      ' Moves each character code by 128 in either direction, so "A" (65) becomes 193 and 193
      ' turns back into 65; an empty source is returned unchanged.
      For I = 1 To Len(Source)
        If Asc(Mid(Source, I, 1)) < 128 Then
          Output = CStr(Asc(Mid(Source, I, 1)) + 128)
        ElseIf Asc(Mid(Source, I, 1)) > 128 Then
          Output = CStr(Asc(Mid(Source, I, 1)) - 128)
        End If
        Mid(Source, I, 1) = Chr(CInt(Output))
      Next
      Return Source
    Catch ex As Exception
      LogError(ex, Nothing, Nothing)
    End Try
    Return Nothing
  End Function

  Public Function TrialDaysLeft() As Int16

    Try
      ' A license found in LicenseFile means there is no trial to count, so -1 is returned.
      CurrentLicense = LicenseProvider.GetLicense(LICENSE_PARAMETERS, LicenseFile)
      If CurrentLicense IsNot Nothing Then
        Return -1
      End If

      Dim EL As New EvaluationMonitor(svSelvaDor)

      ' Counts down from 31, so with DaysInUse at 10 the result is 21; errors also give -1.
      Return CShort(31 - EL.DaysInUse)
    Catch ex As Exception
      LogError(ex, Nothing, Nothing)
    End Try
    Return -1
  End Function

  Public Function CheckLicense(ByVal Silent As Boolean) As Boolean
    Dim DialogResult As EvaluationDialogResult

    Try
      'check for a license 
      CurrentLicense = LicenseProvider.GetLicense(LICENSE_PARAMETERS, LicenseFile)

      'return if a license is present
      If CurrentLicense IsNot Nothing Then
        Return True
      ElseIf Silent Then      'no license, so return silent
        Return False
      End If

      'if no license was found display the evaluation dialog. Allow the user to exit.
      Do While CurrentLicense Is Nothing
        Dim ed As New EvaluationDialog(svSelvaDor)
        DialogResult = ed.ShowDialog()
        Select Case DialogResult
          Case EvaluationDialogResult.Evaluate
            Return True
          Case EvaluationDialogResult.Exit
            Return False
          Case EvaluationDialogResult.InstallLicense
            ' InstallLicense replaces CurrentLicense, which is why it is checked again straight
            ' after.
            InstallLicense()
            If CurrentLicense IsNot Nothing Then
              Return True
            End If
        End Select
      Loop
    Catch ex As Exception
      LogError(ex, Nothing, Nothing)
    End Try
    Return False

  End Function

  Public Sub InstallLicense()

    Try
      Dim Iform As New EncryptedLicenseInstallForm()

      ' The install form receives the current license and returns the one that replaces it;
      ' CheckLicense reads CurrentLicense after this call.
      CurrentLicense = Iform.ShowDialog(LicenseFile, CurrentLicense)
    Catch ex As Exception
      LogError(ex, Nothing, Nothing)
    End Try

  End Sub

  Public Sub ShowExpired()

    Try
      ' Uses the shared frmMessage instance and shows its key-entry button so a key can be entered
      ' from this dialog.
      With frmMessage
        .btnEnterKey.Visible = True
        .Text = "Your evaluation period has expired"
        .rtfMessage.Text = vbCrLf & _
          "The 30-day free evaluation period for SelvaDor has expired.  We hope that in that time the program " & _
          "has been of use to you, and that you will find that continued use is worth the purchase price of $20.  " & _
          "To obtain a key to register and activate your copy of SelvaDor, please visit us at:" & _
          vbCrLf & vbCrLf & _
          "    http://www.productsite.example" & _
          vbCrLf & vbCrLf & _
          "If you have already purchased your activation key, click the Register button below to enter it." & _
          vbCrLf & vbCrLf & _
          "Thank you for using SelvaDor," & vbCrLf & _
          "The SelvaDor Development Team"
        ' In mini mode the dialog follows the bMiniTopmost setting while shown, and TopMost is
        ' cleared again once it closes.
        If FormMode = FormModes.FM_MINI Then
          .TopMost = bMiniTopmost
        End If
        .ShowDialog()
        .TopMost = False
      End With
    Catch ex As Exception
      LogError(ex, Nothing, Nothing)
    End Try
  End Sub

  '*********************************************************************
  '*  SafeBackgroundColor - return background color with max opacity
  '*********************************************************************

  Public Function SafeBackgroundColor(ByVal CurrentColor As Color) As Color
    Dim CC As String

    Try
      ' HexColorValue usually gives eight digits with alpha; padding to six and then keeping the
      ' right six drops the alpha, so ARGB 80336699 becomes "FF336699", a fully opaque color.
      CC = HexColorValue(CurrentColor)
      Do While Len(CC) < 6
        CC = "0" & CC
      Loop
      CC = "FF" & Right(CC, 6)

      ' Hex parsing maps values above Int32.MaxValue onto negative numbers, so "FF336699" yields
      ' the matching ARGB integer.
      Return Color.FromArgb(Int32.Parse(CC, Globalization.NumberStyles.HexNumber))
    Catch ex As Exception
      LogError(ex, Nothing, Nothing)
    End Try
    Return Nothing
  End Function

  Public Function WebBackgroundColor(ByVal CurrentColor As Color) As String
    Dim WebColor As String = ""

    Try
      WebColor = Hex(CurrentColor.ToArgb())
      ' This strips alpha and pads to six digits: FF336699 gives "336699", FF000080 gives
      ' "000080" and ARGB 00000ABC gives "000ABC".
      Return Right("00000" & WebColor, 6)
    Catch ex As Exception
      LogError(ex, Nothing, Nothing)
    End Try
    Return WebColor
  End Function

  '**********************************************************
  '*  IntValue
  '**********************************************************

  Public Function IntValue(ByVal HexString As String) As Int32

    Try
      ' A six-digit RGB string gets an FF alpha, so "336699" parses as FF336699; invalid input
      ' returns 0 without logging.
      If Len(HexString) = 6 Then
        HexString = "FF" & HexString
      End If

      Return Int32.Parse(HexString, Globalization.NumberStyles.HexNumber)
    Catch ex As Exception
      Return 0
    End Try

  End Function

  '**********************************************************
  '*  HexColorValue
  '**********************************************************

  Public Function HexColorValue(ByVal Color As Color) As String
    Dim HexValue As String

    Try
      'First, get the hex color value
      HexValue = Hex(Color.ToArgb())
      'Next, pad the hex color value with leading zeros to make it 6 digits
      Do While Len(HexValue) < 6
        HexValue = "0" & HexValue
      Loop
      'Alpha values are missing, for example in a case where we've need to reduce back to six characters in GDI functions
      'If this is the case just prefix with FF.
      If Len(HexValue) = 6 Then
        HexValue = "FF" & HexValue
      End If

      Return HexValue
    Catch ex As Exception
      LogError(ex, Nothing, Nothing)
    End Try
    Return Nothing
  End Function

  '*********************************************************************
  '*  Load font
  '*  Return Nothing if unable to install font
  '*********************************************************************

  Public Function GetFont(ByVal FontResource() As String) As Drawing.Text.PrivateFontCollection
    Dim Ix As Integer
    Dim Fstrm As Stream
    Dim BytFont() As Byte
    Dim pointerfont As IntPtr
    Dim Ncnt As Int32

    Try
      Dim CurrentAssembly As Reflection.Assembly
      Dim Res As String
      CurrentAssembly = Reflection.Assembly.GetExecutingAssembly()
      Res = Reflection.Assembly.GetExecutingAssembly().GetName().Name.ToString

      For Ix = 0 To FontResource.GetUpperBound(0)
        ' Resource names take the form assembly name, ".", file name. A missing resource leaves
        ' the stream Nothing, the Length read throws, and the function returns Nothing, with fonts
        ' added in earlier passes kept in FntFC.
        Fstrm = Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(Res & "." & FontResource(Ix))
        ReDim BytFont(CInt(Fstrm.Length))
        Call Fstrm.Read(BytFont, 0, Int(CInt(Fstrm.Length)))
        ' The memory stays allocated: FntFC reads its fonts from it for as long as it is used.
        pointerfont = Runtime.InteropServices.Marshal.AllocHGlobal(Runtime.InteropServices.Marshal.SizeOf(GetType(Byte)) * BytFont.Length)
        Runtime.InteropServices.Marshal.Copy(BytFont, 0, pointerfont, BytFont.Length)
        FntFC.AddMemoryFont(pointerfont, BytFont.Length)
        Ncnt = 1
        ' Registering the same bytes with GDI as well lets GDI-drawn controls use the font too.
        ' Ncnt is passed ByRef and receives the count of fonts added.
        ' Where Gdi32.dll is not to be had, the font is still in FntFC, which the code uses.
        Try
          AddFontMemResourceEx(pointerfont, BytFont.Length, 0, Ncnt)
        Catch ex As DllNotFoundException
        End Try
      Next

      ' FntFC is shared, so each call adds to the fonts already loaded and returns the whole
      ' collection.
      Return FntFC
    Catch ex As Exception
      LogError(ex, Nothing, Nothing)
    End Try
    Return Nothing

  End Function

End Module
