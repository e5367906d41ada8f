' Stand-in for Microsoft.VisualBasic.Compatibility.VB6 (the Visual Basic 6 compatibility library,
' which Mono does not have). Only the members the program calls are here: Format, the twip/pixel
' conversions, GetActiveControl, FixedLengthString, DriveListBox, DirListBox, FileListBox and the
' control arrays ButtonArray, LabelArray, CheckBoxArray and RadioButtonArray.
' There are no drive letters on this system. Paths may arrive with "\" separators; they are turned
' into "/" only where the file system is touched.

Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' The library's functions. Callers write VB6.Format, VB6.TwipsToPixelsX and so on.
    ''' </summary>
    <HideModuleName()>
    Public Module Support

#Region "Format"

        ''' <summary>
        ''' Formats like VB6's Format for the styles the program uses: date styles (yyyy, mm = month
        ''' unless it follows hh, then minutes, dd, hh 24-hour, ss, w = weekday 1..7 from Sunday),
        ''' numeric styles (0 # , .) on numbers and numeric strings, and with no style the plain text
        ''' of the value.
        ''' </summary>
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            If Expression Is Nothing OrElse TypeOf Expression Is DBNull Then Return ""
            If Style Is Nothing Then Style = ""

            If Style = "" Then Return CStr(Expression)

            If Style.IndexOfAny("yYmMdDhHsSwW".ToCharArray()) >= 0 Then
                Dim d As Date
                If TryGetDate(Expression, d) Then Return FormatDate(d, Style)
                Return CStr(Expression)
            End If

            If TypeOf Expression Is String AndAlso CStr(Expression).Trim() = "" Then Return CStr(Expression)
            If Not IsNumeric(Expression) Then Return CStr(Expression)
            Dim dec As Decimal
            Try
                dec = CDec(Expression)
            Catch ex As OverflowException
                Return CDbl(Expression).ToString(Style, Globalization.CultureInfo.CurrentCulture)
            End Try
            Return dec.ToString(Style, Globalization.CultureInfo.CurrentCulture)
        End Function

        Private Function TryGetDate(ByVal value As Object, ByRef result As Date) As Boolean
            If TypeOf value Is Date Then
                result = CDate(value)
                Return True
            End If
            If TypeOf value Is String Then
                If IsDate(value) Then
                    result = CDate(value)
                    Return True
                End If
                If IsNumeric(value) Then
                    result = Date.FromOADate(CDbl(value))
                    Return True
                End If
                Return False
            End If
            If IsNumeric(value) Then
                result = Date.FromOADate(CDbl(value))
                Return True
            End If
            Return False
        End Function

        Private Function RunLength(ByVal style As String, ByVal i As Integer) As Integer
            Dim c As Char = Char.ToLowerInvariant(style(i))
            Dim n As Integer = 1
            Do While i + n < style.Length AndAlso Char.ToLowerInvariant(style(i + n)) = c
                n += 1
            Loop
            Return n
        End Function

        Private Function FormatDate(ByVal d As Date, ByVal style As String) As String
            Dim sb As New Global.System.Text.StringBuilder()
            Dim lastWasHour As Boolean = False
            Dim i As Integer = 0
            Do While i < style.Length
                Dim c As Char = style(i)
                Dim n As Integer = 1
                Select Case Char.ToLowerInvariant(c)
                    Case "y"c
                        ' Any run of one to four y writes the four-digit year, so "yy" on 2024
                        ' gives "2024", and a fifth y starts a new run. VB's Format gives the day
                        ' of the year for "y" and two digits for "yy".
                        n = Math.Min(RunLength(style, i), 4)
                        sb.Append(d.Year.ToString("0000"))
                    Case "m"c
                        ' Both "m" and "mm" write two digits here, and "mmmm" writes the number
                        ' twice ("0303" for March). VB's Format drops the leading zero for "m" and
                        ' writes month names for "mmm" and "mmmm".
                        n = Math.Min(RunLength(style, i), 2)
                        sb.Append(If(lastWasHour, d.Minute, d.Month).ToString("00"))
                    Case "d"c
                        ' Here "d" is padded to two digits and "dddd" repeats the day ("0505" on
                        ' the 5th). VB's Format writes "d" without a leading zero and writes
                        ' weekday names for "ddd" and "dddd".
                        n = Math.Min(RunLength(style, i), 2)
                        sb.Append(d.Day.ToString("00"))
                    Case "h"c
                        ' Both "h" and "hh" give two digits here, while VB's Format writes "h"
                        ' without a leading zero.
                        n = Math.Min(RunLength(style, i), 2)
                        sb.Append(d.Hour.ToString("00"))
                    Case "s"c
                        ' Both "s" and "ss" give two digits here, while VB's Format writes "s"
                        ' without a leading zero.
                        n = Math.Min(RunLength(style, i), 2)
                        sb.Append(d.Second.ToString("00"))
                    Case "w"c
                        sb.Append(Weekday(d, FirstDayOfWeek.Sunday).ToString())
                    ' Any other character is copied as written, so VB's "n" for minutes is not
                    ' handled. In "hh:nn" the h makes this a date style, and the n's come out as
                    ' letters. A ":" between "hh" and "mm" does not clear lastWasHour, so "hh:mm"
                    ' still reads mm as minutes.
                    Case Else
                        sb.Append(c)
                        i += 1
                        Continue Do
                End Select
                lastWasHour = Char.ToLowerInvariant(c) = "h"c
                i += n
            Loop
            Return sb.ToString()
        End Function

#End Region

#Region "Twips and pixels"

        Private s_dpiX As Single
        Private s_dpiY As Single

        Private Sub EnsureDpi()
            If s_dpiX > 0 Then Return
            Try
                Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                    s_dpiX = g.DpiX
                    s_dpiY = g.DpiY
                End Using
            Catch ex As Exception
                s_dpiX = 0
            End Try
            If s_dpiX <= 0 OrElse s_dpiY <= 0 Then
                s_dpiX = 96
                s_dpiY = 96
            End If
        End Sub

        ''' <summary>Twips in one screen pixel across: 1440 / dpi, 15 at 96 dpi.</summary>
        Public Function TwipsPerPixelX() As Single
            EnsureDpi()
            Return 1440.0F / s_dpiX
        End Function

        ''' <summary>Twips in one screen pixel down: 1440 / dpi, 15 at 96 dpi.</summary>
        Public Function TwipsPerPixelY() As Single
            EnsureDpi()
            Return 1440.0F / s_dpiY
        End Function

        Public Function TwipsToPixelsX(ByVal X As Double) As Double
            Return X / TwipsPerPixelX()
        End Function

        Public Function TwipsToPixelsY(ByVal Y As Double) As Double
            Return Y / TwipsPerPixelY()
        End Function

        Public Function PixelsToTwipsX(ByVal X As Double) As Double
            Return X * TwipsPerPixelX()
        End Function

        Public Function PixelsToTwipsY(ByVal Y As Double) As Double
            Return Y * TwipsPerPixelY()
        End Function

#End Region

        ''' <summary>
        ''' The focused control of the active form, descending through nested ContainerControls
        ''' to the leaf (for example a TextBox in a GroupBox or a UserControl). Nothing when no
        ''' form of the program has the focus.
        ''' </summary>
        Public Function GetActiveControl() As Control
            Dim f As Form = Form.ActiveForm
            If f Is Nothing Then
                For Each frm As Form In Application.OpenForms
                    If frm.ContainsFocus Then f = frm : Exit For
                Next
            End If
            If f Is Nothing Then Return Nothing
            If f.IsMdiContainer AndAlso f.ActiveMdiChild IsNot Nothing Then f = f.ActiveMdiChild

            Dim c As Control = f.ActiveControl
            Do While TypeOf c Is ContainerControl AndAlso DirectCast(c, ContainerControl).ActiveControl IsNot Nothing
                c = DirectCast(c, ContainerControl).ActiveControl
            Loop
            If c Is Nothing OrElse (Not c.Focused AndAlso c.ContainsFocus) Then
                Dim leaf As Control = FindFocused(f)
                If leaf IsNot Nothing Then c = leaf
            End If
            Return c
        End Function

        Private Function FindFocused(ByVal parent As Control) As Control
            For Each child As Control In parent.Controls
                If child.Focused Then Return child
                If child.ContainsFocus Then
                    Dim found As Control = FindFocused(child)
                    If found IsNot Nothing Then Return found
                End If
            Next
            Return Nothing
        End Function

        ' "\" → "/" for the file system; an empty path means the current directory.
        Friend Function FsPath(ByVal path As String) As String
            If path Is Nothing OrElse path.Trim() = "" Then Return IO.Directory.GetCurrentDirectory()
            Return path.Replace("\"c, "/"c)
        End Function

        ' The path as given without trailing separators, except a root such as "/" or "\".
        Friend Function TrimPath(ByVal path As String) As String
            Dim p As String = path.Trim()
            Do While p.Length > 1 AndAlso (p.EndsWith("/") OrElse p.EndsWith("\")) AndAlso
                     Not p.Substring(0, p.Length - 1).EndsWith(":")
                p = p.Substring(0, p.Length - 1)
            Loop
            Return p
        End Function

        Friend Function FullFsPath(ByVal path As String) As String
            Dim p As String = IO.Path.GetFullPath(FsPath(path))
            If p.Length > 1 Then p = p.TrimEnd("/"c)
            Return p
        End Function

    End Module

    ''' <summary>
    ''' A string of a fixed number of characters, like VB6's String * n: it starts as n Chr(0)
    ''' characters; a value set is cut or padded with spaces to n.
    ''' </summary>
    Public Class FixedLengthString
        Private ReadOnly m_maxChars As Integer
        Private m_value As String

        Public Sub New(ByVal MaxChars As Integer)
            If MaxChars < 0 Then Throw New ArgumentOutOfRangeException(NameOf(MaxChars))
            m_maxChars = MaxChars
            m_value = New String(ChrW(0), MaxChars)
        End Sub

        Public Property Value As String
            Get
                Return m_value
            End Get
            Set(ByVal v As String)
                If v Is Nothing Then v = ""
                If v.Length >= m_maxChars Then
                    m_value = v.Substring(0, m_maxChars)
                Else
                    m_value = v & New String(" "c, m_maxChars - v.Length)
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Drive list. There are no drive letters here: the list holds one drive, the root "/" for
    ''' rooted paths, or else the path given. Setting Drive to another drive raises
    ''' SelectedIndexChanged; a drive that does not exist raises VB error 68.
    ''' </summary>
    Public Class DriveListBox
        Inherits ComboBox

        Private m_quiet As Boolean

        Public Sub New()
            MyBase.New()
            DropDownStyle = ComboBoxStyle.DropDownList
            Items.Add("/")
            SelectedIndex = 0
        End Sub

        <ComponentModel.Browsable(False),
         ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property Drive As String
            Get
                If SelectedIndex >= 0 Then Return CStr(Items(SelectedIndex))
                Return ""
            End Get
            Set(ByVal value As String)
                If value Is Nothing OrElse value.Trim() = "" Then Return
                Dim d As String
                Dim p As String = value.Trim()
                If p.StartsWith("/") OrElse p.StartsWith("\") Then
                    d = "/"
                Else
                    d = TrimPath(p)
                    If Not IO.Directory.Exists(FsPath(d)) Then Err.Raise(68)
                End If
                If Items.Count = 1 AndAlso SelectedIndex = 0 AndAlso CStr(Items(0)) = d Then Return
                m_quiet = True
                Try
                    Items.Clear()
                    Items.Add(d)
                    SelectedIndex = 0
                Finally
                    m_quiet = False
                End Try
                OnSelectedIndexChanged(EventArgs.Empty)
            End Set
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            If m_quiet Then Return
            MyBase.OnSelectedIndexChanged(e)
        End Sub
    End Class

    ''' <summary>
    ''' Folder list: the chain of folders down to Path, then Path's subfolders. Double-click or
    ''' Enter on a line opens it. Change is raised whenever Path changes, by code or by the user.
    ''' Setting a folder that does not exist raises VB error 76.
    ''' </summary>
    Public Class DirListBox
        Inherits ListBox

        Public Event Change As EventHandler

        Private m_path As String = ""
        Private ReadOnly m_paths As New List(Of String)

        <ComponentModel.Browsable(False),
         ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property Path As String
            Get
                If m_path = "" Then Return IO.Directory.GetCurrentDirectory()
                Return m_path
            End Get
            Set(ByVal value As String)
                If value Is Nothing OrElse value.Trim() = "" Then value = IO.Directory.GetCurrentDirectory()
                If Not IO.Directory.Exists(FsPath(value)) Then
                    Throw New IO.DirectoryNotFoundException("Path not found: " & value)
                End If
                Dim shown As String = TrimPath(value)
                Dim same As Boolean = m_path <> "" AndAlso FullFsPath(m_path) = FullFsPath(shown)
                m_path = shown
                Fill()
                If Not same Then OnChange(EventArgs.Empty)
            End Set
        End Property

        Protected Overridable Sub OnChange(ByVal e As EventArgs)
            RaiseEvent Change(Me, e)
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            If Items.Count = 0 Then Fill()
        End Sub

        Private Sub Fill()
            Dim full As String = FullFsPath(Path)
            Dim chain As New List(Of String)
            Dim p As String = full
            Do While Not String.IsNullOrEmpty(p)
                chain.Insert(0, p)
                p = IO.Path.GetDirectoryName(p)
            Loop

            BeginUpdate()
            Try
                Items.Clear()
                m_paths.Clear()
                For level As Integer = 0 To chain.Count - 1
                    Dim name As String = IO.Path.GetFileName(chain(level))
                    If name = "" Then name = chain(level)
                    Items.Add(New String(" "c, level * 2) & name)
                    m_paths.Add(chain(level))
                Next
                Dim current As Integer = Items.Count - 1
                Dim subs As String() = {}
                Try
                    subs = IO.Directory.GetDirectories(full)
                Catch ex As Exception
                End Try
                Array.Sort(subs, StringComparer.OrdinalIgnoreCase)
                For Each s As String In subs
                    Dim name As String = IO.Path.GetFileName(s)
                    If name.StartsWith(".") Then Continue For
                    Items.Add(New String(" "c, chain.Count * 2) & name)
                    m_paths.Add(s)
                Next
                If current >= 0 Then SelectedIndex = current
            Finally
                EndUpdate()
            End Try
        End Sub

        Private Sub OpenSelected()
            Dim i As Integer = SelectedIndex
            If i < 0 OrElse i >= m_paths.Count Then Return
            Try
                Path = m_paths(i)
            Catch ex As IO.DirectoryNotFoundException
                Fill()
            End Try
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            OpenSelected()
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Enter AndAlso Not e.Handled Then OpenSelected()
        End Sub
    End Class

    ''' <summary>
    ''' File list: the names of the files in Path matching Pattern, one or more wildcard patterns
    ''' joined by ";" and matched without regard to case. Lists again when Path or Pattern
    ''' changes. Items and SelectedItem are bare file names.
    ''' </summary>
    Public Class FileListBox
        Inherits ListBox

        Private m_path As String = ""
        Private m_pattern As String = "*.*"

        <ComponentModel.Browsable(False),
         ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property Path As String
            Get
                If m_path = "" Then Return IO.Directory.GetCurrentDirectory()
                Return m_path
            End Get
            Set(ByVal value As String)
                If value Is Nothing OrElse value.Trim() = "" Then value = IO.Directory.GetCurrentDirectory()
                If Not IO.Directory.Exists(FsPath(value)) Then
                    Throw New IO.DirectoryNotFoundException("Path not found: " & value)
                End If
                m_path = TrimPath(value)
                Fill()
            End Set
        End Property

        <ComponentModel.DefaultValue("*.*")>
        Public Property Pattern As String
            Get
                Return m_pattern
            End Get
            Set(ByVal value As String)
                If value Is Nothing OrElse value.Trim() = "" Then value = "*.*"
                m_pattern = value
                If m_path <> "" OrElse IsHandleCreated Then Fill()
            End Set
        End Property

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            If Items.Count = 0 Then Fill()
        End Sub

        Private Sub Fill()
            Dim matchers As New List(Of Global.System.Text.RegularExpressions.Regex)
            For Each part As String In m_pattern.Split(";"c)
                Dim pat As String = part.Trim()
                If pat = "" Then Continue For
                If pat = "*.*" Then pat = "*"
                Dim rx As String = "^" & Global.System.Text.RegularExpressions.Regex.Escape(pat).Replace("\*", ".*").Replace("\?", ".") & "$"
                matchers.Add(New Global.System.Text.RegularExpressions.Regex(rx, Global.System.Text.RegularExpressions.RegexOptions.IgnoreCase Or
                                                                    Global.System.Text.RegularExpressions.RegexOptions.CultureInvariant))
            Next

            Dim names As New List(Of String)
            Try
                For Each f As String In IO.Directory.GetFiles(FsPath(Path))
                    Dim name As String = IO.Path.GetFileName(f)
                    If name.StartsWith(".") Then Continue For
                    For Each m As Global.System.Text.RegularExpressions.Regex In matchers
                        If m.IsMatch(name) Then names.Add(name) : Exit For
                    Next
                Next
            Catch ex As Exception
            End Try
            names.Sort(StringComparer.OrdinalIgnoreCase)

            BeginUpdate()
            Try
                Items.Clear()
                For Each n As String In names
                    Items.Add(n)
                Next
            Finally
                EndUpdate()
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Common part of the control arrays: elements registered with SetIndex, read by index
    ''' (default property Item) and looked up with GetIndex.
    ''' </summary>
    Public MustInherit Class BaseControlArray(Of T As Control)
        Inherits ComponentModel.Component
        Implements ComponentModel.ISupportInitialize

        Private ReadOnly m_items As New SortedDictionary(Of Short, T)
        Private ReadOnly m_indices As New Dictionary(Of T, Short)

        Protected Sub New(ByVal Container As ComponentModel.IContainer)
            MyBase.New()
            If Container IsNot Nothing Then Container.Add(Me)
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Short) As T
            Get
                Dim c As T = Nothing
                If m_items.TryGetValue(Index, c) Then Return c
                Throw New IndexOutOfRangeException("Control array element " & Index & " doesn't exist")
            End Get
        End Property

        ''' <summary>The element's index, or -1 when it is not in the array.</summary>
        Public Function GetIndex(ByVal o As T) As Short
            Dim i As Short
            If o IsNot Nothing AndAlso m_indices.TryGetValue(o, i) Then Return i
            Return -1
        End Function

        Public Sub SetIndex(ByVal o As T, ByVal Index As Short)
            If o Is Nothing Then Throw New ArgumentNullException(NameOf(o))
            ResetIndex(o)
            Dim old As T = Nothing
            If m_items.TryGetValue(Index, old) Then ResetIndex(old)
            m_items(Index) = o
            m_indices(o) = Index
            HookUpControlEvents(o)
        End Sub

        Private Sub ResetIndex(ByVal o As T)
            Dim i As Short
            If o Is Nothing OrElse Not m_indices.TryGetValue(o, i) Then Return
            UnhookControlEvents(o)
            m_indices.Remove(o)
            m_items.Remove(i)
        End Sub

        Public Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
        End Sub

        Protected Overridable Sub HookUpControlEvents(ByVal o As T)
        End Sub

        Protected Overridable Sub UnhookControlEvents(ByVal o As T)
        End Sub
    End Class

    ''' <summary>Button control array; Click comes with the element as sender.</summary>
    Public Class ButtonArray
        Inherits BaseControlArray(Of Button)

        Public Event Click As EventHandler

        Public Sub New(ByVal Container As ComponentModel.IContainer)
            MyBase.New(Container)
        End Sub

        Private Sub OnElementClick(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent Click(sender, e)
        End Sub

        Protected Overrides Sub HookUpControlEvents(ByVal o As Button)
            AddHandler o.Click, AddressOf OnElementClick
        End Sub

        Protected Overrides Sub UnhookControlEvents(ByVal o As Button)
            RemoveHandler o.Click, AddressOf OnElementClick
        End Sub
    End Class

    ''' <summary>Label control array.</summary>
    Public Class LabelArray
        Inherits BaseControlArray(Of Label)

        Public Sub New(ByVal Container As ComponentModel.IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    ''' <summary>CheckBox control array.</summary>
    Public Class CheckBoxArray
        Inherits BaseControlArray(Of CheckBox)

        Public Sub New(ByVal Container As ComponentModel.IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    ''' <summary>RadioButton control array; CheckedChanged comes with the element as sender.</summary>
    Public Class RadioButtonArray
        Inherits BaseControlArray(Of RadioButton)

        Public Event CheckedChanged As EventHandler

        Public Sub New(ByVal Container As ComponentModel.IContainer)
            MyBase.New(Container)
        End Sub

        Private Sub OnElementCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent CheckedChanged(sender, e)
        End Sub

        Protected Overrides Sub HookUpControlEvents(ByVal o As RadioButton)
            AddHandler o.CheckedChanged, AddressOf OnElementCheckedChanged
        End Sub

        Protected Overrides Sub UnhookControlEvents(ByVal o As RadioButton)
            RemoveHandler o.CheckedChanged, AddressOf OnElementCheckedChanged
        End Sub
    End Class

End Namespace
