' Turns the form into a glass launcher pad that fills Panel1 with one icon tile per file. At load,
' ResetAeroGlass extends the DWM frame over the whole client area. Each registered Label is
' hidden, and its text is painted with a theme glow. A hidden HookWindow turns composition and
' colorization messages into the form's Aero events. GetFiles gathers paths into ListBox1, through
' Listfiles, from either the Start Menu folders or one chosen folder, and then ProcIcons builds a
' PictureBox for each path and stores that path in the tile's Tag for Cover_Click to start. The
' button handlers set StartMenu and FavMenu before calling GetFiles, and those two flags steer the
' filtering and the context menu.
Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class aForm2

    ''' <summary>
    ''' Holds the background image as it stood at Load, captured before ResetAeroGlass clears it.
    ''' The AeroEffectDisabled handler puts it back when AutoAeroChange is set.
    ''' </summary>
    Private RealBackGroundImage As Image

    <System.Runtime.InteropServices.DllImport("gdi32.dll")> _
    Private Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
    End Function

    <System.Runtime.InteropServices.DllImport("shell32.dll")> _
    Private Shared Function ExtractIcon(ByVal hInst As IntPtr, ByVal lpszExeFileName As String, ByVal nIconIndex As Integer) As IntPtr
    End Function

#Region "GetShortPathName"
    ''' <summary>
    ''' Declared Auto, so the path strings marshal in the platform's wide form. The return value is
    ''' a length in characters, and the short path is written into the StringBuilder.
    ''' </summary>
    Declare Auto Function GetShortPathName Lib "kernel32" ( _
    ByVal lpszLongPath As String, _
    ByVal lpszShortPath As System.Text.StringBuilder, _
    ByVal cchBuffer As Integer) As Integer
#End Region

    ''' <summary>
    ''' The Windows short form of a path.
    ''' </summary>
    Public Function GetShortPath(ByVal LongPath As String) As String
        ' Asked with no buffer, GetShortPathName answers the size needed, the null included.
        Dim ShortPath As New System.Text.StringBuilder(GetShortPathName(LongPath, Nothing, 0))
        ' The second call fills a buffer whose capacity is exactly the size the first call
        ' reported, so the short path and its terminator fit.
        GetShortPathName(LongPath, ShortPath, ShortPath.Capacity)
        ' ToString gives back only the characters written, without the terminating null.
        Return ShortPath.ToString()
    End Function

#Region "Aero Glass Form Code"
#Region "Private Variables"

    Private _AutoAeroChange As Boolean = True
    ''' <summary>
    ''' The composition state seen at the last DWM message. It starts False, so the first message
    ''' that finds composition on raises AeroEffectEnabled.
    ''' </summary>
    Private IsGlassEnabled As Boolean
    ''' <summary>
    ''' Passed as iGlowSize to DrawThemeTextEx in DrawTextGlow, so it sets how far the glow spreads
    ''' around each painted label.
    ''' </summary>
    Private _GlowValue As Integer = 9
    ''' <summary>
    ''' Read only in AeroForm_Load, where it decides whether direct Label children are handed to
    ''' ShowLabel.
    ''' </summary>
    Private _AutoShowLabels As Boolean = True
#End Region 'End Region Private Variables
#Region "Properties"

    ''' <summary>
    ''' Set Background image to Nothing When Aero Enabled.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <System.ComponentModel.Category("Aero"), System.ComponentModel.Description("Is Automatical change AeroBackgound to True when Aero is Enable?"), System.ComponentModel.DefaultValue(True)> _
    Public Property [AutoAeroChange]() As Boolean
        Get
            Return _AutoAeroChange
        End Get
        Set(ByVal value As Boolean)
            _AutoAeroChange = value
        End Set
    End Property

    ''' <summary>
    ''' Get or Set the availability of Aero Glass Effect.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <System.ComponentModel.Category("Aero"), System.ComponentModel.Description("Is Aero Glass Enabled?"), System.ComponentModel.DefaultValue(True)> _
    Public Property [AeroEnabled]() As Boolean
        Get
            ' dwmapi exists only from major version 6 on. Earlier systems return False before any
            ' DWM call is made, so the DLL is never loaded there.
            Dim Is_Vista_Or_Above As Boolean = System.Environment.OSVersion.Version.Major >= 6
            If Is_Vista_Or_Above = True Then
                Dim Enabled As Boolean
                ' The native call fills Enabled by reference. It is declared as a Sub, so its
                ' HRESULT is dropped and Enabled keeps its initial False if the call writes
                ' nothing.
                AeroAPIs.[DwmIsCompositionEnabled](Enabled)
                Return Enabled
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' In the designer the setter does nothing, so editing the property cannot switch
            ' composition for the whole desktop.
            If Me.DesignMode = True Then
                Exit Property
            End If
            ' DwmEnableComposition is declared with PreserveSig False, so a failing HRESULT
            ' arrives as an exception, which this block absorbs.
            Try
                AeroAPIs.[DwmEnableComposition](value)
            Catch e As Exception
                'Compositing Not Enabled or Not Supported in this OS
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Set the Glow Value when Call DrawTextGlow method(And ShowLabel too).
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    <System.ComponentModel.Category("Aero"), System.ComponentModel.Description("Sets Labels Glow Value.")> _
    <System.ComponentModel.DefaultValue(9)> _
    Public Property [GlowValue]() As Integer
        Get
            Return _GlowValue
        End Get
        Set(ByVal value As Integer)
            _GlowValue = value
        End Set
    End Property


    ''' <summary>
    ''' AutoCall ShowLabel for the child labels when set to True.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Is Automatical call ShowLabel for Labels?" & vbNewLine & "It can be slow in big forms."), System.ComponentModel.Category("Aero"), System.ComponentModel.DefaultValue(True)> _
    Public Property [AutoShowLabels]() As Boolean
        Get
            Return _AutoShowLabels
        End Get
        Set(ByVal value As Boolean)
            _AutoShowLabels = value
        End Set
    End Property


    ''' <summary>
    ''' Get the Current Aero Gradiant Color.
    ''' </summary>
    ''' <value>Color</value>
    ''' <returns>Color</returns>
    <System.ComponentModel.Category("Aero"), System.ComponentModel.Description("Current Aero Color.")> _
    Public Shared ReadOnly Property [CurrentAeroColor]() As Color
        Get
            ' GetValue returns the DWORD stored under the DWM key, or the given default when the
            ' value is missing. CInt then turns it into an Integer.
            Dim ColorValue As Object = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\DWM", "ColorizationColor", "00000000")
            Dim ColorInt As Integer = CInt(ColorValue)
            ' FromArgb(Integer) reads the top byte as alpha and the lower three bytes as red,
            ' green and blue, so the stored colorization value becomes a Color as it is.
            Return Color.FromArgb(ColorInt)
        End Get
    End Property

    ''' <summary>
    ''' Get or Set whether the window has glass effect.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <System.ComponentModel.Category("Aero"), System.ComponentModel.Description("Aero Glass Enabled."), System.ComponentModel.DefaultValue(True)> _
    Public Property [AeroGlassEnabled]() As Boolean
        Get
            ' The registry value comes back as an Object, and the comparison with 0 below is late
            ' bound.
            Dim Opaque As Object = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\DWM", "ColorizationOpaqueBlend", "00000001")
            ' A stored 0 means the blend is not opaque, which this property reports as glass on.
            ' Any other number reports False.
            If Opaque = 0 Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim Opaque As String
            If value = True Then
                Opaque = "00000000"
            Else
                Opaque = "00000001"
            End If
            ' The Boolean is stored as a DWord under the current user's DWM key. Only the stored
            ' value changes; nothing in this class asks DWM to reread it.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\DWM", "ColorizationOpaqueBlend", Opaque, Microsoft.Win32.RegistryValueKind.DWord)
        End Set
    End Property

#End Region 'End Region Properties
#Region "Events"
    '------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Occurs when Areo Turn on.
    ''' </summary>
    ''' <param name="sender">Objec</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Occurs when Areo Turn on."), System.ComponentModel.Category("Aero")> _
    Public Event AeroEffectEnabled As AeroEffectEnabledEventHandler

    ''' <summary>
    ''' Occurs when Aero Turn off.
    ''' </summary>
    ''' <param name="sender">Objec</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("Aero"), System.ComponentModel.Description("Occurs when Areo Turn off.")> _
    Public Event AeroEffectDisabled As AeroEffectDisabledEventHandler

    ''' <summary>
    ''' Occurs when Aero Color changed.
    ''' </summary>
    ''' <param name="Sender">Object</param>
    ''' <param name="NewColor">New Aero Color</param>
    ''' <param name="GlassEnabled">Glass Effect Enabled</param>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("Aero"), System.ComponentModel.Description("Occurs when Aero Color changed.")> _
    Public Event AeroColorOrGlassChanged As AeroColorOrGlassChangedEventHandler

#End Region 'End Region Events
#Region "Hooks To Window"

    ''' <summary>
    ''' The hidden native window is created as this field is initialized, so it already receives DWM
    ''' broadcasts before Load runs. Its two events are handled by the methods below through
    ''' Handles.
    ''' </summary>
    Private WithEvents WindowListener As New HookWindow

    ''' <summary>
    ''' Rereads both DWM registry values, in the same way as the CurrentAeroColor and
    ''' AeroGlassEnabled getters, and passes both in one AeroColorOrGlassChanged event.
    ''' </summary>
    Private Sub WindowListener_ColorChanged() Handles WindowListener.ColorChanged
        Dim ColorValue As Object = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\DWM", "ColorizationColor", "00000000")
        Dim ColorInt As Integer = CInt(ColorValue)
        Dim NewColor As Color = Color.FromArgb(ColorInt)

        Dim Opaque As Object = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\DWM", "ColorizationOpaqueBlend", "00000001")
        Dim GlassEnabled As Boolean
        ' Same rule as AeroGlassEnabled: a stored 0 counts as glass enabled.
        If Opaque = 0 Then
            GlassEnabled = True
        Else
            GlassEnabled = False
        End If
        RaiseEvent AeroColorOrGlassChanged(Me, NewColor, GlassEnabled)
    End Sub

    ''' <summary>
    ''' Raises an event only when the composition state changes. With IsGlassEnabled False and
    ''' composition now on, AeroEffectEnabled fires once. A repeated message with the same state
    ''' finds the two equal and raises nothing.
    ''' </summary>
    Private Sub WindowListener_MessageArrived(sender As Object, e As EventArgs) Handles WindowListener.MessageArrived
        Dim Enabled As Boolean = Me.AeroEnabled
        If Enabled AndAlso Not IsGlassEnabled Then
            RaiseEvent AeroEffectEnabled(Me, New EventArgs())
        ElseIf Not Enabled AndAlso IsGlassEnabled Then
            RaiseEvent AeroEffectDisabled(Me, New EventArgs())
        End If
        ' The new state is stored after the events are raised, so handlers that read AeroEnabled
        ' see the current state while this field still holds the previous one.
        IsGlassEnabled = Enabled
    End Sub

#End Region 'End Region Hooks To Window
#Region "Methods"
    '------------------------------------------------------------------------------------------------------------
    ' Reset Aero Glass On Form
    ' ------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Reset Aero Glass Effect.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ResetAeroGlass()
        ' With composition off, the DWM call below would have no effect, so the form keeps its
        ' normal background and colour.
        If Me.AeroEnabled = False Then
            Exit Sub
        End If

        ' Any background image would cover the glass. The original is kept in RealBackGroundImage.
        Me.BackgroundImage = Nothing

        Dim margins As New AeroAPIs.MARGINS()
        ' A margin of -1 on every side asks DWM to spread the frame over the entire client area,
        ' so the whole form becomes glass.
        margins.Left = -1
        margins.Right = -1
        margins.Top = -1
        margins.Bottom = -1
        AeroAPIs.DwmExtendFrameIntoClientArea(Me.Handle, margins)
        ' Once the frame is extended, black client pixels are drawn as glass. This is why the back
        ' colour is black rather than transparent.
        BackColor = Color.Black
    End Sub

    ''' <summary>
    ''' Except control from the Glass Blur.
    ''' </summary>
    ''' <param name="Control">Control</param>
    ''' <param name="InValue">Value</param>
    ''' <remarks></remarks>
    Public Sub ExceptFromAero(ByVal Control As Control, Optional ByVal InValue As Integer = 3)
        ' Like ResetAeroGlass, this does nothing while composition is off.
        If Me.AeroEnabled = False Then
            Exit Sub
        End If

        Me.BackgroundImage = Nothing

        ' Both rectangles are in screen coordinates, so the differences below are the distances
        ' from each form edge to the matching control edge.
        Dim Parent As Rectangle = Me.RectangleToScreen(Me.ClientRectangle)
        Dim rect As Rectangle = Control.RectangleToScreen(Control.ClientRectangle)

        Dim margins As New AeroAPIs.MARGINS()
        ' Each margin reaches from the form edge to the control edge, plus InValue. If the form's
        ' client area starts at screen x 100, the control at 140, and InValue is 3, Left is 43, so
        ' the glass runs 3 pixels into the control. These margins replace any set earlier,
        ' including the whole-form margins from ResetAeroGlass.
        margins.Left = rect.Left - Parent.Left + InValue
        margins.Right = (Parent.Right - rect.Right) + InValue
        margins.Top = rect.Top - Parent.Top + InValue
        margins.Bottom = (Parent.Bottom - rect.Bottom) + InValue
        AeroAPIs.DwmExtendFrameIntoClientArea(Me.Handle, margins)
        Me.BackColor = Color.Black
    End Sub

    ''' <summary>
    ''' Draw Text With Glass Effect.
    ''' </summary>
    ''' <param name="Graphics">Graphics Of Form</param>
    ''' <param name="Text">Text in String</param>
    ''' <param name="fnt">Font</param>
    ''' <param name="bounds">Region</param>
    ''' <param name="Clr">TextColor</param>
    ''' <param name="flags">TextFormatFlags</param>
    ''' <remarks></remarks>
    Public Sub DrawTextGlow(ByVal Graphics As Graphics, ByVal text As String, ByVal fnt As Font, ByVal bounds As Rectangle, ByVal Clr As Color, ByVal flags As TextFormatFlags)
        ' The text is drawn into an off-screen 32-bit DIB padded by 15 pixels on every side, so
        ' the glow has room, and the DIB is then blitted 15 pixels up and left of bounds. For
        ' bounds (10,20)-(110,40), rcPaint is (0,0)-(130,50) and rcDest is (-5,5)-(125,55).
        Dim hOldBitmap As IntPtr = IntPtr.Zero
        Dim hOldFont As IntPtr = IntPtr.Zero
        Dim hbm As IntPtr = IntPtr.Zero
        ' GetHdc locks the Graphics until ReleaseHdc in Finally. Until then, no GDI+ drawing may
        ' be done on it.
        Dim hdcDest As IntPtr = Graphics.GetHdc()
        ' The memory DC takes on the target DC's format, and the DIB and font are selected into it
        ' below.
        Dim memdc As IntPtr = AeroAPIs.CreateCompatibleDC(hdcDest)
        Dim dib As New AeroAPIs.BITMAPINFO()

        Dim rcPaint As New AeroAPIs.RECT(0, 0, (bounds.Right - bounds.Left) + 30, (bounds.Bottom - bounds.Top) + 30)
        Dim rcDest As New AeroAPIs.RECT(bounds.Left - 15, bounds.Top - 15, bounds.Right + 15, bounds.Bottom + 15)
        ' ToHfont creates a GDI font that this method owns, and it is deleted in Finally.
        Dim hFont As IntPtr = fnt.ToHfont()

        Try
            ' The active-caption theme handle supplies the glow style. This constructor throws
            ' when visual styles are off; the Catch below absorbs that, and Finally still frees
            ' the DC, the font and the Graphics' hdc.
            Dim renderer As New System.Windows.Forms.VisualStyles.VisualStyleRenderer(System.Windows.Forms.VisualStyles.VisualStyleElement.Window.Caption.Active)

            ' biSize is set from the marshalled size, so the API can check which header layout it
            ' was given.
            dib.bmiHeader.biSize = Marshal.SizeOf(dib.bmiHeader)
            dib.bmiHeader.biWidth = bounds.Width + 30
            ' A negative height makes the DIB top-down, so row 0 is the top line, as it is in
            ' rcPaint and BitBlt.
            dib.bmiHeader.biHeight = -bounds.Height - 30
            dib.bmiHeader.biPlanes = 1
            ' Thirty-two bits per pixel leaves room for the alpha values that composited theme
            ' text writes.
            dib.bmiHeader.biBitCount = 32

            hbm = AeroAPIs.CreateDIBSection(hdcDest, dib, 0, 0, IntPtr.Zero, 0)
            ' SelectObject returns the objects it replaces. They are kept so that Finally can
            ' select them back before the new ones are deleted.
            hOldBitmap = AeroAPIs.SelectObject(memdc, hbm)
            hOldFont = AeroAPIs.SelectObject(memdc, hFont)

            Dim textOpts As New AeroAPIs.S_DTTOPTS()
            textOpts.dwSize = Marshal.SizeOf(textOpts)

            ' Each flag tells DrawThemeTextEx to honour one field of textOpts: composited drawing,
            ' iGlowSize and crText.
            textOpts.dwFlags = AeroAPIs.DTT_COMPOSITED Or AeroAPIs.DTT_GLOWSIZE Or AeroAPIs.DTT_TEXTCOLOR
            ' ToWin32 packs the colour as a Win32 COLORREF, and Clr's alpha is not carried over.
            textOpts.crText = System.Drawing.ColorTranslator.ToWin32(Clr)
            textOpts.iGlowSize = Me.GlowValue

            ' Part and state 0 with a count of -1 draw the whole null-terminated text into rcPaint
            ' inside the memory DC. The TextFormatFlags value goes through as the DrawText format
            ' bits.
            AeroAPIs.DrawThemeTextEx(renderer.Handle, _
                            memdc, _
                            0, _
                            0, _
                            text, _
                            -1, _
                            flags, _
                            rcPaint, _
                            textOpts)

            ' SRCCOPY copies the whole padded bitmap, glow included, onto the target at rcDest,
            ' whose width and height match rcPaint.
            AeroAPIs.BitBlt(hdcDest, rcDest.Left, rcDest.Top, rcDest.Right - rcDest.Left, rcDest.Bottom - rcDest.Top, memdc, 0, 0, AeroAPIs.SRCCOPY)
        Catch e As Exception
        Finally
            ' The original objects go back into the DC before the DC, font and bitmap are deleted,
            ' so no object is deleted while it is still selected.
            AeroAPIs.SelectObject(memdc, hOldFont)
            AeroAPIs.SelectObject(memdc, hOldBitmap)
            AeroAPIs.DeleteDC(memdc)
            AeroAPIs.DeleteObject(hFont)
            AeroAPIs.DeleteObject(hbm)

            ' The HDC is released last, after the GDI work on it has ended, whether or not the
            ' drawing above threw.
            Graphics.ReleaseHdc(hdcDest)
        End Try
    End Sub

    ''' <summary>
    ''' Starts as an empty array, with upper bound -1. Nothing removes entries, and a label passed
    ''' twice to ShowLabel is drawn twice.
    ''' </summary>
    Private Labels(-1) As Label
    'Declare Array of labels.

    ''' <summary>
    ''' Adds Given Label to Glass Effect.
    ''' </summary>
    ''' <param name="Label">Label</param>
    ''' <remarks></remarks>
    Public Sub ShowLabel(ByVal Label As Label)
        ' Array.Resize copies the entries into a new array one element longer, and the new label
        ' goes into the last slot.
        Array.Resize(Labels, Labels.Length + 1)
        Labels(Labels.Length - 1) = Label
    End Sub

    ''' <summary>
    ''' The default draws each label as one line, centred both ways. NoPrefix makes an ampersand
    ''' print as itself instead of marking a mnemonic.
    ''' </summary>
    Private _TextDrawAlign As TextFormatFlags = TextFormatFlags.SingleLine Or TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter Or TextFormatFlags.NoPrefix
    Public Property [TextDrawAlign]() As TextFormatFlags
        Get
            Return _TextDrawAlign
        End Get
        Set(ByVal value As TextFormatFlags)
            _TextDrawAlign = value
        End Set
    End Property
    ''' <summary>
    ''' Each registered label is hidden, and its text is drawn straight onto the form at the label's
    ''' Bounds. Labels come from the form's own Controls, so Bounds is already in form client
    ''' coordinates. While composition is off, nothing is drawn.
    ''' </summary>
    Private Sub AeroForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If AeroEnabled = False Then Exit Sub
        For Each Label As Label In Labels
            Label.Visible = False
            DrawTextGlow(e.Graphics, Label.Text, Label.Font, Label.Bounds, Label.ForeColor, TextDrawAlign)
        Next
    End Sub

    ''' <summary>
    ''' Prepare the glass, the labels and the Fav folder when the form loads.
    ''' </summary>
    ''' <param name="sender">Object</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    Private Sub AeroForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The background must be saved before ResetAeroGlass sets it to Nothing, or there would be
        ' nothing to restore when composition goes off.
        RealBackGroundImage = Me.BackgroundImage
        ResetAeroGlass()
        If AutoShowLabels Then
            ' Only the form's direct children are scanned, so labels inside panels or other
            ' containers are not registered.
            For Each ctrl As Object In Me.Controls
                If TypeOf ctrl Is Label Then
                    ShowLabel(CType(ctrl, Label))
                End If
            Next
        End If
        ' With a debugger attached, the pad is not made topmost, so it does not sit over the
        ' development environment.
        If Not RunningUnderIDE() Then
            TopMost = True
        End If
        ' The Fav folder sits beside the executable. The Fav button, the drop handler and the
        ' context menu all read from it or copy into it.
        If Not System.IO.Directory.Exists(Application.StartupPath & "\fav") Then
            MkDir(Application.StartupPath & "\fav")
        End If
        ' A PictureBox takes no drops unless told to: files dropped on the Fav button go to Fav.
        pFaves.AllowDrop = True
        ' Init runs last, after the glass and labels are set up, and builds the tiles through
        ' RedoFiles.
        Init()
    End Sub
#End Region 'End Region Methods
#End Region 'End Region Aero Glass Form Code

#Region "Child"

    ''' <summary>
    ''' A hidden top-level native window that turns DWM broadcast messages into .NET events for the
    ''' form.
    ''' </summary>
    Public Class HookWindow
        Inherits System.Windows.Forms.NativeWindow
#Region "Constructor"
        ''' <summary>
        ''' CreateHandle called here to catch the DWM messages
        ''' </summary>
        Public Sub New()
            Dim cp As New System.Windows.Forms.CreateParams()
            ' Mono cannot create a window whose caption is Nothing; Windows takes "" alike.
            cp.Caption = ""
            ' CreateHandle registers the window, and from then on its WndProc receives the
            ' messages.
            Me.CreateHandle(cp)
        End Sub

#End Region 'End Region Constructor

        Public Event MessageArrived As MessageArrivedEventHandler
        Public Delegate Sub MessageArrivedEventHandler(sender As Object, e As EventArgs)

        ''' <summary>
        ''' Sent when desktop composition is turned on or off.
        ''' </summary>
        Private Const WM_DWMCOMPOSITIONCHANGED As Integer = &H31E

        ''' <summary>
        ''' A change in non-client rendering raises MessageArrived just as a composition change
        ''' does, so the form rechecks AeroEnabled.
        ''' </summary>
        Private Const WM_DWMNCRENDERINGCHANGED As Integer = &H31F

        Private Const WM_DWMCOLORIZATIONCOLORCHANGED As Integer = &H320

        Public Event ColorChanged As ColorChangedEventHandler
        Public Delegate Sub ColorChangedEventHandler()

        ''' <summary>
        ''' Capture the message then raise the matching event
        ''' </summary>
        ''' <param name="m"></param>
        ''' <remarks></remarks>
        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            ' Both DWM state messages share one event. The receiver then queries the current state
            ' itself.
            If m.Msg = WM_DWMCOMPOSITIONCHANGED Or m.Msg = WM_DWMNCRENDERINGCHANGED Then
                RaiseEvent MessageArrived(Me, New EventArgs())
            End If

            If m.Msg = WM_DWMCOLORIZATIONCOLORCHANGED Then
                RaiseEvent ColorChanged()
            End If

            ' Each message is also passed to the base handler, so default processing still takes
            ' place.
            MyBase.WndProc(m)
        End Sub

    End Class

    ''' <summary>
    ''' The interop declarations and native structures used by the glass and glow code on the form.
    ''' </summary>
    Public Class AeroAPIs

        ''' <summary>
        ''' These flags are combined into S_DTTOPTS.dwFlags in DrawTextGlow, and SRCCOPY is the
        ''' raster operation for its BitBlt.
        ''' </summary>
        Public Const DTT_COMPOSITED As Integer = 8192
        Public Const DTT_GLOWSIZE As Integer = 2048
        Public Const DTT_TEXTCOLOR As Integer = 1
        Public Const SRCCOPY As Integer = &HCC0020
        Public Const WM_SYSCOLORCHANGE As Integer = 21

        Public Class HookWindow
            Inherits System.Windows.Forms.NativeWindow

            ''' <summary>
            ''' CreateHandle called here to catch the SystemColorChange message
            ''' </summary>
            Public Sub New()
                Dim cp As New System.Windows.Forms.CreateParams()
                Me.CreateHandle(cp)
            End Sub

            Public Event MessageArrived As MessageArrivedEventHandler
            Public Delegate Sub MessageArrivedEventHandler(sender As Object, e As EventArgs)

            Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
                If m.Msg = WM_SYSCOLORCHANGE Then
                    RaiseEvent MessageArrived(Me, New EventArgs())
                End If

                MyBase.WndProc(m)
            End Sub

        End Class

        ''' <summary>
        ''' Fields follow the native DTTOPTS order. DrawTextGlow sets dwSize from Marshal.SizeOf and
        ''' fills only the fields its flags name.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)> _
        Public Structure S_DTTOPTS
            Public dwSize As Integer
            Public dwFlags As Integer
            Public crText As Integer
            Public crBorder As Integer
            Public crShadow As Integer
            Public iTextShadowType As Integer
            Public ptShadowOffset As Point
            Public iBorderSize As Integer
            Public iFontPropId As Integer
            Public iColorPropId As Integer
            Public iStateId As Integer
            Public fApplyOverlay As Boolean
            Public iGlowSize As Integer
            Public pfnDrawTextCallback As Integer
            Public lParam As IntPtr
        End Structure

        <StructLayoutAttribute(System.Runtime.InteropServices.LayoutKind.Sequential)> _
        Public Structure RGBQUAD
            Public rgbBlue As Byte
            Public rgbGreen As Byte
            Public rgbRed As Byte
            Public rgbReserved As Byte
        End Structure

        ''' <summary>
        ''' The fields add up to 40 bytes with no gaps, and DrawTextGlow copies the marshalled size
        ''' into biSize.
        ''' </summary>
        <StructLayoutAttribute(System.Runtime.InteropServices.LayoutKind.Sequential, Charset:=CharSet.Ansi, Pack:=2)> _
        Public Structure BITMAPINFOHEADER
            Public biSize As Integer
            Public biWidth As Integer
            Public biHeight As Integer
            Public biPlanes As Short
            Public biBitCount As Short
            Public biCompression As Integer
            Public biSizeImage As Integer
            Public biXPelsPerMeter As Integer
            Public biYPelsPerMeter As Integer
            Public biClrUsed As Integer
            Public biClrImportant As Integer
        End Structure

        ''' <summary>
        ''' The single RGBQUAD makes the layout match BITMAPINFO. A 32-bit DIB uses no colour table.
        ''' </summary>
        <StructLayoutAttribute(System.Runtime.InteropServices.LayoutKind.Sequential)> _
        Public Structure BITMAPINFO
            Public bmiHeader As BITMAPINFOHEADER
            Public bmiColors As RGBQUAD
        End Structure

        <StructLayoutAttribute(System.Runtime.InteropServices.LayoutKind.Sequential)> Public Structure Dwm_ThumbnailProperties

            Public dwFlags As ULong
            Public rcDestination As RECT
            Public rcSource As RECT
            Public opacity As Byte
            <MarshalAs(UnmanagedType.Bool)> Public fVisible As Boolean
            <MarshalAs(UnmanagedType.Bool)> Public fSourceClientAreaOnly As Boolean
            Public Const DWM_TNP_RECTDESTINATION As UInteger = &H1
            Public Const DWM_TNP_RECTSOURCE As UInteger = &H2
            Public Const DWM_TNP_OPACITY As UInteger = &H4
            Public Const DWM_TNP_VISIBLE As UInteger = &H8
            Public Const DWM_TNP_SOURCECLIENTAREAONLY As UInteger = &H10
        End Structure

        <StructLayoutAttribute(System.Runtime.InteropServices.LayoutKind.Sequential)> Public Structure Dwm_BlurBehind
            Public dwFlags As ULong
            <MarshalAs(UnmanagedType.Bool)> _
            Public fEnable As Boolean
            Public hRegionBlur As IntPtr
            <MarshalAs(UnmanagedType.Bool)> _
            Public fTransitionOnMaximized As Boolean
            Public Const DWM_BB_ENABLE As UInteger = &H1
            Public Const DWM_BB_BLURREGION As UInteger = &H2
            Public Const DWM_BB_TRANSITIONONMAXIMIZED As UInteger = &H4
        End Structure

        ''' <summary>
        ''' Field order must stay Left, Right, Top, Bottom to match the native MARGINS. It is passed
        ''' by reference to DwmExtendFrameIntoClientArea.
        ''' </summary>
        Public Structure MARGINS
            ''' <summary>Width of left border that retains its size.</summary>
            Public Left As Integer
            ''' <summary>Width of right border that retains its size.</summary>
            Public Right As Integer
            ''' <summary>Height of top border that retains its size.</summary>
            Public Top As Integer
            ''' <summary>Height of bottom border that retains its size.</summary>
            Public Bottom As Integer
        End Structure

        ''' <summary>
        ''' Field order matches the Win32 RECT, which is passed by reference to DrawThemeTextEx.
        ''' </summary>
        Public Structure RECT
            Public Left As Integer, Top As Integer, Right As Integer, Bottom As Integer

            Public Sub New(ByVal iLeft As Integer, ByVal iTop As Integer, ByVal iRight As Integer, ByVal iBottom As Integer)
                Me.Left = iLeft
                Me.Top = iTop
                Me.Right = iRight
                Me.Bottom = iBottom
            End Sub

        End Structure

#Region "Legacy Aero API"
        ''' <summary>
        ''' PreserveSig False turns a failing HRESULT into an exception. This is why the AeroEnabled
        ''' setter wraps its call in Try.
        ''' </summary>
        <DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmEnableComposition(ByVal bEnable As Boolean) As Object
        End Function
        '---------------------------------------------------------------------------------
        <DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmEnableBlurBehindWindow(ByVal hWnd As IntPtr, ByVal pBlurBehind As Dwm_BlurBehind) As Integer
        End Function
        '---------------------------------------------------------------------------------
        <DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmGetColorizationColor(ByVal pcrColorization As Integer, <System.Runtime.InteropServices.MarshalAs(UnmanagedType.Bool)> ByVal pfOpaqueBlend As Boolean) As Object
        End Function
        '---------------------------------------------------------------------------------
        <DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmRegisterThumbnail(ByVal dest As IntPtr, ByVal source As IntPtr) As IntPtr
        End Function
        '---------------------------------------------------------------------------------
        <DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmUnregisterThumbnail(ByVal hThumbnail As IntPtr) As Object
        End Function
        '---------------------------------------------------------------------------------
        <DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmUpdateThumbnailProperties(ByVal hThumbnail As IntPtr, ByVal props As Dwm_ThumbnailProperties) As Object
        End Function
        '---------------------------------------------------------------------------------
        <DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmQueryThumbnailSourceSize(ByVal hThumbnail As IntPtr, ByVal size As Drawing.Size) As Object
        End Function
        <DllImport("gdi32.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Shared Function CreateDIBSection(ByVal hdc As IntPtr, ByRef pbmi As BITMAPINFO, ByVal iUsage As UInteger, ByVal ppvBits As Integer, ByVal hSection As IntPtr, ByVal dwOffset As UInteger) As IntPtr
        End Function

        <DllImport("gdi32.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
        Public Shared Function CreateCompatibleDC(ByVal hDC As IntPtr) As IntPtr
        End Function

        <DllImport("gdi32.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
        Public Shared Function SelectObject(ByVal hDC As IntPtr, ByVal hObject As IntPtr) As IntPtr
        End Function

        <DllImport("gdi32.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
        Public Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
        End Function

        <DllImport("gdi32.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
        Public Shared Function DeleteDC(ByVal hdc As IntPtr) As Boolean
        End Function

        <DllImport("gdi32.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
        Public Shared Function BitBlt(ByVal hdc As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean
        End Function

        ''' <summary>
        ''' The HRESULT comes back as an Integer, and neither ResetAeroGlass nor ExceptFromAero
        ''' reads it.
        ''' </summary>
        <DllImport("dwmapi.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
        Public Shared Function DwmExtendFrameIntoClientArea(ByVal hWnd As IntPtr, ByRef margins As MARGINS) As Integer
        End Function

        ''' <summary>
        ''' Declared as a Sub, so only the by-reference flag reaches the caller.
        ''' </summary>
        <DllImport("dwmapi.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
        Public Shared Sub DwmIsCompositionEnabled(ByRef IsIt As Boolean)
        End Sub

        ''' <summary>
        ''' Declared Unicode, so the text marshals as the wide string the API expects.
        ''' </summary>
        <DllImport("UxTheme.dll", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True)> _
        Public Shared Function DrawThemeTextEx(ByVal hTheme As IntPtr, ByVal hdc As IntPtr, ByVal iPartId As Integer, ByVal iStateId As Integer, ByVal text As String, ByVal iCharCount As Integer, ByVal dwFlags As Integer, ByRef pRect As RECT, ByRef pOptions As S_DTTOPTS) As Integer
        End Function
#End Region 'End Region Legacy Aero API
    End Class

    ''' <summary>
    ''' Delegate types for the form's three Aero events. The colour event carries the colour and
    ''' glass flag read from the registry.
    ''' </summary>
    Public Delegate Sub AeroEffectEnabledEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub AeroEffectDisabledEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub AeroColorOrGlassChangedEventHandler(Sender As Object, NewColor As Color, GlassEnabled As Boolean)

#End Region 'End Region Child

#Region "ChildForm"

    ''' <summary>
    ''' Edge length in pixels of each square tile. Each grid cell in ProcIcons is twice this size.
    ''' </summary>
    Public TileSize As Integer
    ''' <summary>
    ''' True while the Start Menu view is shown. Listfiles then removes duplicate names, and
    ''' ProcIcons keeps only .exe targets.
    ''' </summary>
    Public StartMenu As Boolean = True
    ''' <summary>
    ''' True only in the Fav view, and the only case in which CMouseDown enables the Delete menu
    ''' item.
    ''' </summary>
    Public FavMenu As Boolean = False
    ''' <summary>
    ''' Tag path of the tile last right-clicked. The Copy to Fav and Delete items act on it.
    ''' </summary>
    Public TagFile As String

    ''' <summary>
    ''' Also serves as a once-only marker: the Activated handler leaves as soon as it is set.
    ''' </summary>
    Private filter As CompanyUtils.Forms.ScrollPanelMessageFilter

    Public lnkcount As Integer

#Region "Aero"

    ''' <summary>
    ''' Give the form a hidden owner and add the scroll message filter.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    '------------------------------------------------------------------------------------------------------------
    Private Sub AeroForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        '-------------------------Create New Form To Add AlwaysOntop Property -------------------------
        Me.ShowInTaskbar = False
        ' The hidden owner and the message filter are made on the first activation only; Dispose
        ' removes them with the pad.
        If filter IsNot Nothing Then Exit Sub
        ' The owner form is never shown. An owned window whose owner is an unshown tool window
        ' stays out of the taskbar and the Alt+Tab list.
        Dim frm As New Form
        frm.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        frm.ShowInTaskbar = False
        Me.Owner = frm
        ' The filter is built around Panel1 and added for the whole application, so it sees
        ' messages before they reach any control.
        filter = New CompanyUtils.Forms.ScrollPanelMessageFilter(Panel1)
        Application.AddMessageFilter(filter)

    End Sub

    ''' <summary>
    ''' Called when Areo Turn Off .
    ''' </summary>
    ''' <param name="sender">Object</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    Private Sub AeroForm_AeroEffectDisabled(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.AeroEffectDisabled
        ' Skipped in the designer, so switching composition does not alter the designed
        ' background.
        If Me.DesignMode = True Then
            Exit Sub
        End If
        If Me.AutoAeroChange Then
            ' Puts back the image saved at Load, because without glass the form would otherwise
            ' show only its black back colour.
            Me.BackgroundImage = RealBackGroundImage
        End If
    End Sub

    ''' <summary>
    ''' Called When Areo Turn On.
    ''' </summary>
    ''' <param name="sender">Object</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    Private Sub AeroForm_AeroEffectEnabled(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.AeroEffectEnabled
        If Me.DesignMode = True Then
            Exit Sub
        End If
        If Me.AutoAeroChange Then
            ' Reapplies the whole-form glass and clears the background image again.
            ResetAeroGlass()
        End If
    End Sub
#End Region

#Region "Form Controls"

    ''' <summary>
    ''' Set the icon, tag and tooltip of a custom folder button.
    ''' </summary>
    ''' <param name="Path">Folder Path</param>
    ''' <param name="pic">Button</param>
    ''' <remarks></remarks>
    Private Sub SetIcon(ByVal Path As String, ByVal pic As PictureBox)
        ' The folder path stays in Tag. The pC click handlers pass it to GetFiles, and an empty
        ' Tag marks the button as unassigned.
        pic.Tag = Path
        Dim ico As Icon = ShellIcon.GetLargeIcon(Path)
        ' The icon is turned into a bitmap for the button image.
        pic.Image = ico.ToBitmap
        ' The tooltip shows the last path segment without its extension, so a folder named
        ' Media.old is shown as Media.
        ToolTip1.SetToolTip(pic, System.IO.Path.GetFileNameWithoutExtension(Path))
    End Sub

    ''' <summary>
    ''' Read the settings and load the files.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Init()
        ' Each of the six settings feeds one button. A blank entry leaves its button as designed.
        If My.Settings.CustomFolder1 <> "" Then
            SetIcon(My.Settings.CustomFolder1, pC1)
        End If
        If My.Settings.CustomFolder2 <> "" Then
            SetIcon(My.Settings.CustomFolder2, pC2)
        End If
        If My.Settings.CustomFolder3 <> "" Then
            SetIcon(My.Settings.CustomFolder3, pC3)
        End If
        If My.Settings.CustomFolder4 <> "" Then
            SetIcon(My.Settings.CustomFolder4, pC4)
        End If
        If My.Settings.CustomFolder5 <> "" Then
            SetIcon(My.Settings.CustomFolder5, pC5)
        End If
        If My.Settings.CustomFolder6 <> "" Then
            SetIcon(My.Settings.CustomFolder6, pC6)
        End If
        ' The TileSize setting chooses 32 when True and 48 when False, and a custom size then
        ' overrides either. With TileSize False, CustomTileSize True and CustomTile 64, tiles are
        ' 64 pixels.
        If My.Settings.TileSize Then
            TileSize = 32
        End If
        If Not My.Settings.TileSize Then
            TileSize = 48
        End If
        If My.Settings.CustomTileSize Then
            TileSize = My.Settings.CustomTile
        End If
        ' Builds the tiles in the Start Menu view, because StartMenu starts True.
        RedoFiles(TileSize)
    End Sub

    ''' <summary>
    ''' Closes Form1. With RefreshIcons set, this pad is disposed so the next one builds its tiles
    ''' afresh; otherwise it is only hidden and keeps its tiles.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Form1.Dispose()
        If My.Settings.RefreshIcons Then
            DeleteObject(Me.Handle)
            Me.Dispose()
        End If
        If Not My.Settings.RefreshIcons Then
            Me.Visible = False
        End If
    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        Form1.Dispose()
        If My.Settings.RefreshIcons Then
            DeleteObject(Me.Handle)
            Me.Dispose()
        End If
        If Not My.Settings.RefreshIcons Then
            Me.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Reset Form .
    ''' </summary>
    ''' <param name="tSize">New Tilesize</param>
    ''' <remarks></remarks>
    Public Sub RedoFiles(ByRef tSize As Integer)
        ' picBG's image is later used as the background of every tile, so a bg.png beside the
        ' executable restyles all tiles.
        TileSize = tSize
        If System.IO.File.Exists(Application.StartupPath & "\bg.png") Then
            picBG.ImageLocation = Application.StartupPath & "\bg.png"

            picBG.Load()
        End If
        GC.Collect()
        Windows.Forms.Application.DoEvents()

        ' GetFiles with no path only adds to ListBox1 and ListBox3, so the panel and lists are
        ' emptied here first.
        Panel1.Controls.Clear()
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        ListBox3.Items.Clear()
        ListBox4.Items.Clear()
        GetFiles()
    End Sub

    ' e is taken as Object so that ProcIcons, which uses On Error Resume Next, can add this
    ' handler to Click without the compiler wrapping it in a lambda.
    Private Sub Cover_Click(ByVal sender As Object, ByVal e As Object)
        ' e is late bound. A mouse click on a PictureBox arrives with MouseEventArgs, so only the
        ' left button starts the file.
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            On Error Resume Next
            Dim Progstart As Process
            ' Tag holds the list path, which is the .lnk itself for shortcuts. Starting it through
            ' Process hands it to the shell, which follows the shortcut.
            If IO.File.Exists(sender.tag) Then
                Progstart = New Process
                With Progstart
                    .StartInfo.FileName = sender.tag
                End With
                Progstart.Start()
            End If
            ' Both windows are hidden whether or not the file existed.
            Me.Visible = False
            Form1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Used to get shortcut start menu files.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetFiles(Optional ByVal path As String = "")
        ' An empty path means the Start Menu view: shortcuts from the common Start Menu are
        ' listed, then those from the user's Start Menu, without clearing the lists first. Any
        ' other path clears everything and lists every file under it. Both routes end in
        ' ProcIcons.
        Dim TMP As String
        If path = "" Then
            TMP = Environment.GetEnvironmentVariable("ALLUSERSPROFILE")

            ' ALLUSERSPROFILE names the all-users profile folder, and the common Start Menu lies
            ' below it.
            TMP = TMP & "\Microsoft\Windows\Start Menu"
            If My.Settings.UseShortPath Then
                TMP = GetShortPath(TMP)
            End If
            If Directory.Exists(TMP) Then
                Listfiles(TMP, "*.lnk")
            End If
            ' The user's Start Menu is read second, so in the Start Menu view a user shortcut with
            ' the same name as a common one is dropped as a duplicate.
            TMP = Environment.GetFolderPath(Environment.SpecialFolder.StartMenu)
            If My.Settings.UseShortPath Then
                TMP = GetShortPath(TMP)
            End If
            If Directory.Exists(TMP) Then
                Listfiles(TMP, "*.lnk")
            End If
        Else

            If System.IO.File.Exists(Application.StartupPath & "\bg.png") Then
                picBG.ImageLocation = Application.StartupPath & "\bg.png"

                picBG.Load()
            End If
            ' Unlike the Start Menu route, this route clears the panel and lists itself, because
            ' it is called directly from the folder buttons.
            DelControls(Panel1)
            Panel1.Controls.Clear()
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            ListBox3.Items.Clear()
            ListBox4.Items.Clear()
            TMP = path
            If My.Settings.UseShortPath Then
                TMP = GetShortPath(TMP)
            End If
            If Directory.Exists(TMP) Then
                Listfiles(TMP, "*.*")
            End If

        End If
        ProcIcons()
    End Sub

    ''' <summary>
    ''' List the files using the FileSearcher Class.
    ''' </summary>
    ''' <param name="Path">Folder to search</param>
    ''' <param name="FileType">The Type of File Lnk , mp3 , exe  and . . .</param>
    ''' <remarks></remarks>
    Public Sub Listfiles(ByVal Path As String, ByVal FileType As String)
        ' Adds every matching file under Path to ListBox1, lowercased. In the Start Menu view, it
        ' keeps a parallel name list in ListBox3 and skips any name already there. For example,
        ' notepad.lnk in both Start Menus is listed once.
        Dim tmp As String
        ProgressBar1.Visible = True
        ProgressBar1.Style = ProgressBarStyle.Marquee
        ProgressBar1.MarqueeAnimationSpeed = 5000
        Dim result As String
        Dim newresult As Integer
        Dim files As New FileSearch(New DirectoryInfo(Path), FileType, "*")
        ' The marquee runs while the search fills files.Files. After that the bar counts one step
        ' per file found.
        files.Search(Nothing, Nothing, Nothing)
        ProgressBar1.Style = ProgressBarStyle.Blocks

        Dim cnt As Integer = 0
        ProgressBar1.Maximum = files.Files.Count
        For Each finfo As System.IO.FileInfo In files.Files
            If My.Settings.UseShortPath Then
                tmp = GetShortPath(finfo.FullName)
            Else
                tmp = finfo.FullName
            End If

            ' Paths and names are lowercased, so the extension checks done with InStr in ProcIcons
            ' ignore case.
            Dim tmp2 As String = LCase(System.IO.Path.GetFileNameWithoutExtension(tmp))
            tmp = LCase(tmp)
            ' CheckFiles follows shortcuts, so a shortcut whose target file is missing never
            ' reaches ListBox1.
            If CheckFiles(tmp) Then

                If StartMenu Then
                    If Not ListBox3.Items.Contains(tmp2) Then
                        ListBox3.Items.Add(tmp2)
                        ListBox1.Items.Add(tmp)

                    Else
                        newresult += 1
                        result += tmp2 & vbNewLine
                    End If
                Else
                    ListBox1.Items.Add(tmp)
                End If

            End If
            ProgressBar1.Value += 1
        Next
        ProgressBar1.Value = 0
        ProgressBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Runing Under the IDE mode.
    ''' </summary>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function RunningUnderIDE() As Boolean
        ' True when a debugger is attached. Load and pC1 use it to leave TopMost alone while
        ' debugging.
        Return Debugger.IsAttached
    End Function

    ''' <summary>
    ''' if Filename.lnk found Try get Traget Path and Check file exist.
    ''' </summary>
    ''' <param name="TheFile">File Name or Full Path of File</param>
    ''' <returns><b>Boolean</b></returns>
    ''' <remarks></remarks>
    Public Function CheckFiles(ByRef TheFile As String) As Boolean
        Dim tmp As String
        tmp = TheFile
        ' Under On Error Resume Next, a failed COM call moves to the next statement, and tmp keeps
        ' whatever value it had before.
        On Error Resume Next
        ' For a path containing .lnk, CreateShortcut loads the existing shortcut, and TargetPath
        ' replaces tmp. A shortcut whose target is not a file then fails File.Exists and is
        ' dropped.
        If InStr(tmp, ".lnk") Then
            Dim shell As New Shell32.Shell
            With CreateObject("WScript.Shell")
                Dim shorty As Object = .CreateShortcut(tmp)
                tmp = shorty.TargetPath
            End With
        End If
        CheckFiles = IO.File.Exists(tmp)
    End Function

    ''' <summary>
    ''' if Filename.lnk found Get WorkingDir.
    ''' </summary>
    ''' <param name="TheFile">File Name or Full Path</param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Function GetWorkingDir(ByRef TheFile As String) As String
        ' Returns the shortcut's working directory. For a path without .lnk, nothing is assigned
        ' and the function returns Nothing.
        Dim tmp As String
        tmp = TheFile

        If InStr(tmp, ".lnk") Then
            Dim shell As New Shell32.Shell
            With CreateObject("WScript.Shell")
                Dim shorty As Object = .CreateShortcut(tmp)
                tmp = shorty.WorkingDirectory
            End With
            GetWorkingDir = tmp
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' if Filename.lnk found Get Traget Path.
    ''' </summary>
    ''' <returns>String</returns>
    ''' <remarks>TheFile File Name or Full Path</remarks>
    Public Function GetLinkApp(ByRef TheFile As String) As String
        ' Same pattern as GetWorkingDir, returning the shortcut's target path. ProcIcons uses this
        ' target for icon lookup and the .exe filter.
        Dim tmp As String
        tmp = TheFile
        If InStr(tmp, ".lnk") Then
            Dim shell As New Shell32.Shell
            With CreateObject("WScript.Shell")
                Dim shorty As Object = .CreateShortcut(tmp)
                tmp = shorty.TargetPath
            End With
            GetLinkApp = tmp
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' if Filename.lnk found Get Description.
    ''' </summary>
    ''' <param name="TheFile">File Name or Full Path</param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Function GetLinkDiscription(ByRef TheFile As String) As String
        ' Same pattern, returning the shortcut's description text.
        Dim tmp As String
        tmp = TheFile
        If InStr(tmp, ".lnk") Then
            Dim shell As New Shell32.Shell
            With CreateObject("WScript.Shell")
                Dim shorty As Object = .CreateShortcut(tmp)
                tmp = shorty.Description
            End With
            GetLinkDiscription = tmp
            Exit Function
        End If


    End Function

    ''' <summary>
    ''' Create a tile for each file in the list.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ProcIcons()

        ' For each path in ListBox1, builds a square PictureBox, places it in the next grid cell
        ' of Panel1, and gives it an icon, the image itself, or the fallback picture. It stores
        ' the listed path in Tag and hooks up the mouse handlers. In the Start Menu view, entries
        ' that are not wanted are disposed and their cell is reused.
        Dim TMP1, tmp2, newname As String
        Dim TR As Integer

        Dim tileLeft As Integer
        Dim col As Integer
        Dim row As Integer
        Dim cellRight As Integer
        Dim COUNTER As Integer = 0
        col = 0
        Dim TmpFile As String
        ' Any failing statement resumes at the next one, so one bad entry does not stop the loop.
        On Error Resume Next
        Panel1.AutoScroll = True
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True
        ProgressBar1.Maximum = ListBox1.Items.Count - 1
        For i = 0 To ListBox1.Items.Count - 1

            Dim isImage As Boolean
            Dim isErr As Boolean

            TMP1 = LCase(ListBox1.Items.Item(i))
            TmpFile = TMP1

            Dim ShortFile As New PictureBox

            With ShortFile
                .SizeMode = PictureBoxSizeMode.StretchImage
                .Width = TileSize
                .Height = .Width
            End With
            ' Each tile takes a square cell twice TileSize wide. With TileSize 48 and Panel1 475
            ' wide, col 4 gives tileLeft 384 and cellRight 480, so the fifth tile wraps and four
            ' tiles fit per row. At TileSize 32, seven fit.
            tileLeft = (TileSize + TileSize) * col
            cellRight = tileLeft + TileSize + TileSize

            ' When the cell would pass Panel1's right edge, the tile starts a new row one cell
            ' height lower.
            If cellRight > Panel1.Width Then
                col = 0
                row = row + TileSize + TileSize
            End If
            If col = 0 Then
                ShortFile.Left = 0
            Else
                ShortFile.Left = tileLeft
            End If
            If row <= 0 Then
                row = 0
            End If
            ShortFile.Top = row

            ' col counts the tiles placed in the current row. The skip path below takes one back
            ' so the next tile reuses the empty cell.
            col = col + 1

            ' For a shortcut, TMP1 becomes the target, which decides the icon and the filters.
            ' TmpFile keeps the .lnk path for the tile's Tag.
            If InStr(TMP1, ".lnk") Then
                TMP1 = GetLinkApp(TMP1)

                tmp2 = GetWorkingDir(TmpFile)
                newname = GetLinkDiscription(TmpFile)

            End If

            isErr = False
            Dim TMP As String
            TMP = Path.GetFileName(TMP1)

            TMP = LCase(TMP)
            If TMP = "" Then Exit Sub
            ' The display name always comes from the list entry's file name. For example, visual
            ' studio code.lnk becomes Visual Studio Code.
            newname = UpperCase(Path.GetFileNameWithoutExtension(TmpFile))
            TMP1 = LCase(TMP1)
            If TMP <> "" Then
                Dim ico As Icon
                If System.IO.File.Exists(TMP1) Then
                    If StartMenu Then
                        If InStr(TMP1, ".exe") = 0 Or InStr(TMP, "unin") Or InStr(TMP, "ico") Or InStr(TMP, "rundll") Then
                            lnkcount = TR
                            col = col - 1
                            ShortFile.Dispose()
                            GoTo NextFile

                        End If
                        If InStr(TMP1, ".exe") Or InStr(TMP1, ".lnk") Then
                            ico = Nothing
                            ico = ShellIcon.GetLargeIcon(TMP1)
                        End If

                    End If
                    If ico.ToString = "0" Then
                        ico = ShellIcon.GetLargeIcon(TMP1)
                        If ico.ToString = "0" Then
                            isErr = True
                        Else
                            isErr = False
                        End If
                    End If

                End If
                If newname = "" Then
                    newname = UpperCase(Path.GetFileNameWithoutExtension(TmpFile))
                End If
                ShortFile.SizeMode = PictureBoxSizeMode.StretchImage
                isImage = False
                With ShortFile
                    ' Image files are shown as the tile picture itself, loaded from the path,
                    ' instead of an icon.
                    If InStr(TMP1, ".jpg") Or InStr(TMP1, ".jpeg") Or InStr(TMP1, ".gif") Or InStr(TMP1, ".png") Or InStr(TMP1, ".bmp") Or InStr(TMP1, ".ico") Then
                        isImage = True
                        isErr = False
                    End If

                    .DoDragDrop(ShortFile.Tag, DragDropEffects.Copy Or DragDropEffects.Move)

                    .AllowDrop = True
                    .BackgroundImage = picBG.Image
                    .BackgroundImageLayout = ImageLayout.Stretch
                    .BackColor = Color.Transparent
                    .Name = newname
                    ' Tag keeps the listed path, the .lnk for shortcuts. Cover_Click starts it,
                    ' and CopyToFav copies it.
                    .Tag = TmpFile
                    If isImage = False Then
                        .BackgroundImageLayout = ImageLayout.Stretch

                        .Image = ico.ToBitmap
                        DeleteObject(ico.Handle)
                        ico.Dispose()
                        ico = Nothing
                        GC.Collect()

                    Else
                        .BackgroundImageLayout = ImageLayout.Zoom
                        .ImageLocation = TMP1
                        .Load()
                        GC.Collect()
                    End If
                    ToolTip1.SetToolTip(ShortFile, newname)

                    .Visible = True
                    lnkcount += 1
                    TR = lnkcount
                End With

            End If


            ' When no icon could be obtained, the tile shows picTemp's image and still gets a
            ' name, tooltip and path.
            If isErr = True Then
                If newname = "" Then
                    newname = UpperCase(Path.GetFileNameWithoutExtension(TmpFile))
                End If
                ShortFile.SizeMode = PictureBoxSizeMode.StretchImage
                ShortFile.Image = picTemp.Image
                ShortFile.BackgroundImage = picBG.Image
                ShortFile.BackgroundImageLayout = ImageLayout.Stretch
                ShortFile.BackColor = Color.Transparent
                ShortFile.Image = picTemp.Image
                ShortFile.Name = newname
                ShortFile.Tag = TmpFile

                ToolTip1.SetToolTip(ShortFile, newname)
                ShortFile.Visible = True
                lnkcount += 1
                TR = lnkcount
            End If
            Panel1.Controls.Add(ShortFile)
            AddHandler ShortFile.MouseDown, AddressOf CMouseDown
            AddHandler ShortFile.Click, AddressOf Cover_Click
            AddHandler ShortFile.MouseUp, AddressOf CMouseUp
' Skipped entries jump here, so they still advance the progress bar.
NextFile:
            GC.Collect()

            If COUNTER >= 28 Then
                COUNTER = 0
            Else
                COUNTER += 1
            End If
            ProgressBar1.Value += 1
        Next
        ProgressBar1.Visible = False
        ProgressBar1.Value = 0
        GC.Collect()
    End Sub

    Private Sub DelControls(ByVal Page As Control)

        GC.Collect()
    End Sub

    Private Sub CMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    ''' <summary>
    ''' OnMouseDown over PictureBoxs. Show Conextmenu .
    ''' </summary>
    ''' <param name="sender">Object</param>
    ''' <param name="e">MouseEventArgs</param>
    ''' <remarks></remarks>
    Private Sub CMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A right click records the tile's path and shows the context menu. Delete is enabled only
        ' in the Fav view, so files are deleted only from the Fav folder.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            If FavMenu = True Then
                DeleteItemToolStripMenuItem.Enabled = True
            Else
                DeleteItemToolStripMenuItem.Enabled = False
            End If

            TagFile = sender.tag
            cm1.Show(sender.left, sender.top)

        End If
    End Sub

    Private Sub CDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub CDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        If Not System.IO.File.Exists(Application.StartupPath & "\fav\" & System.IO.Path.GetFileName(sender.tag)) Then
            FileCopy(sender.tag, Application.StartupPath & "\fav\" & System.IO.Path.GetFileName(sender.tag))
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Turns the first letter of each word to upper case (e.g. control panel = Control Panel).
    ''' </summary>
    ''' <param name="origText">Orginal Text</param>
    ''' <returns><b>String</b></returns>
    ''' <remarks></remarks>
    Shared Function UpperCase(ByVal origText As String) As String
        ' Splits on single spaces, so the empty pieces between double spaces survive and the
        ' spacing is kept. For example, control  PANEL becomes Control  Panel.
        Dim words() As String
        Dim loopCount As Integer

        words = Split(origText, " ")
        For loopCount = 0 To words.Length - 1
            If words(loopCount).Length > 0 Then
                ' The first character is upper-cased and the rest lower-cased, so PANEL becomes
                ' Panel as well.
                words(loopCount) = UCase(Strings.Left(words(loopCount), 1)) & LCase(Mid$(words(loopCount), 2))
            End If
        Next loopCount
        UpperCase = Join(words, " ")
    End Function

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
    End Sub

    ''' <summary>
    ''' Hides or disposes this pad according to RefreshIcons, then brings up Form3 restored to
    ''' normal size.
    ''' </summary>
    Private Sub PictureBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.Click

        If My.Settings.RefreshIcons Then
            Me.Dispose()
        End If
        If Not My.Settings.RefreshIcons Then
            Me.Visible = False
        End If
        Form1.Visible = False
        Form3.WindowState = FormWindowState.Normal
        Form3.Visible = True
        Form3.Show()
    End Sub


    ''' <summary>
    ''' An empty Tag means no folder is assigned. StartMenu False makes Listfiles keep every file
    ''' and ProcIcons skip the .exe filter, and GetFiles with a path clears the old tiles itself.
    ''' </summary>
    Private Sub pC1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pC1.Click

        If Not RunningUnderIDE() Then
            Me.TopMost = False
        End If
        If pC1.Tag = "" Then Exit Sub
        StartMenu = False
        FavMenu = False
        GetFiles(pC1.Tag)

    End Sub

    ''' <summary>
    ''' Works like pC1, but leaves TopMost unchanged.
    ''' </summary>
    Private Sub pC2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pC2.Click
        If pC2.Tag = "" Then Exit Sub

        StartMenu = False
        FavMenu = False
        GetFiles(pC2.Tag)

    End Sub

    Private Sub pC3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pC3.Click
        If pC3.Tag = "" Then Exit Sub

        StartMenu = False
        FavMenu = False
        GetFiles(pC3.Tag)
    End Sub

    Private Sub pC4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pC4.Click
        If pC4.Tag = "" Then Exit Sub

        StartMenu = False
        FavMenu = False
        GetFiles(pC4.Tag)
    End Sub

    Private Sub pC5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pC5.Click
        If pC5.Tag = "" Then Exit Sub

        StartMenu = False
        FavMenu = False
        GetFiles(pC5.Tag)
    End Sub

    Private Sub pC6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pC6.Click
        If pC6.Tag = "" Then Exit Sub

        StartMenu = False
        FavMenu = False
        GetFiles(pC6.Tag)
    End Sub

    ''' <summary>
    ''' Lists the Fav folder beside the executable. FavMenu True enables Delete in the tile context
    ''' menu.
    ''' </summary>
    Private Sub pFaves_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pFaves.Click

        StartMenu = False
        FavMenu = True
        GetFiles(Application.StartupPath & "\fav")
    End Sub


    Private Sub pFaves_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pFaves.DragDrop

        On Error Resume Next

        ' Only the first dropped file is copied, under its lowercased name. Any failure is passed
        ' over by On Error Resume Next.
        Dim MyFiles() As String = e.Data.GetData("FileDrop", False)
        Dim TMP As String = MyFiles(0)
        TMP = LCase(TMP)

        FileCopy(TMP, Application.StartupPath & "\fav\" & Path.GetFileName(TMP))

    End Sub

    Private Sub pFaves_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pFaves.DragEnter
        ' Only file drops get the Copy effect. With None, DragDrop is never raised.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None

        End If

    End Sub


    ''' <summary>
    ''' Returns to the Start Menu view. RedoFiles clears the lists, because GetFiles with no path
    ''' only adds to them.
    ''' </summary>
    Private Sub pstart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pstart.Click
        StartMenu = True
        FavMenu = False
        RedoFiles(TileSize)
    End Sub

    Private Sub CopyToFavToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToFavToolStripMenuItem.Click
        ' The copy goes ahead only when the Fav folder has no file of that name; otherwise the
        ' user is told it is already there.
        If Not System.IO.File.Exists(Application.StartupPath & "\fav\" & System.IO.Path.GetFileName(TagFile)) Then

            FileCopy(TagFile, Application.StartupPath & "\fav\" & System.IO.Path.GetFileName(TagFile))
        Else
            MsgBox(System.IO.Path.GetFileName(TagFile) & " is already in the Fav folder.", MsgBoxStyle.Information, Application.ProductName)
        End If
    End Sub

    Private Sub DeleteItemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteItemToolStripMenuItem.Click
        ' Removes the file, then relists the Fav folder, so its tile disappears.
        If IO.File.Exists(TagFile) Then
            Kill(TagFile)
            GetFiles(Application.StartupPath & "\fav")
        End If
    End Sub

#End Region

End Class
