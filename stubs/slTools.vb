' Stand-in for the host's slTools library: input dialogs, message windows, the EAN-13 check and the grid column
' description.
Namespace Syvoza.slTools

    Public Class cTools
        Public Class SyvozaException
            Inherits Exception
            Public Sub New(ByVal message As String, ByVal inner As Exception)
                MyBase.New(message, inner)
            End Sub
        End Class

        ''' <summary>
        ''' The typed text, or Nothing when cancelled.
        ''' </summary>
        Public Shared Function GetInput(ByVal prompt As String, ByVal maxLength As Integer) As String
            Using f As New frmInput(prompt, prompt, "")
                f.tbValue.MaxLength = maxLength
                Return If(f.ShowDialog() = DialogResult.OK, f.tbValue.Text, Nothing)
            End Using
        End Function

        ''' <summary>
        ''' The path of the file to open, or Nothing when cancelled.
        ''' </summary>
        Public Shared Function GetOpenFileName(ByVal title As String, ByVal filter As String, ByVal initialDir As String) As String
            Using f As New frmInput(title, filter.Split("|"c)(0), initialDir & IO.Path.DirectorySeparatorChar)
                Return If(f.ShowDialog() = DialogResult.OK AndAlso IO.File.Exists(f.tbValue.Text), f.tbValue.Text, Nothing)
            End Using
        End Function

        ''' <summary>
        ''' True for 13 digits whose last one is the EAN-13 check digit of the twelve others.
        ''' </summary>
        Public Shared Function CheckEAN(ByVal ean As String) As Boolean
            If ean Is Nothing OrElse ean.Length <> 13 OrElse Not ean.All(AddressOf Char.IsDigit) Then Return False
            Return ean(12) = EANKey(ean.Substring(0, 12))
        End Function

        Friend Shared Function EANKey(ByVal digits As String) As Char
            Dim sum = 0
            For i = 0 To 11
                sum += (AscW(digits(i)) - 48) * If(i Mod 2 = 0, 1, 3)
            Next
            Return ChrW(48 + (10 - sum Mod 10) Mod 10)
        End Function
    End Class

    Friend Class frmInput
        Inherits Form
        Friend ReadOnly tbValue As New TextBox With {.Location = New Point(12, 32), .Width = 360}
        Public Sub New(ByVal title As String, ByVal prompt As String, ByVal value As String)
            Text = title
            ClientSize = New Size(384, 96)
            StartPosition = FormStartPosition.CenterScreen
            tbValue.Text = value
            Dim btOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(216, 62)}
            Dim btCancel As New Button With {.Text = "Annuler", .DialogResult = DialogResult.Cancel, .Location = New Point(297, 62)}
            Controls.AddRange({New Label With {.Text = prompt, .Location = New Point(12, 10), .AutoSize = True}, tbValue, btOK, btCancel})
            AcceptButton = btOK
            CancelButton = btCancel
        End Sub
    End Class

    ''' <summary>
    ''' Collects the lines of a long operation and lists them at the end.
    ''' </summary>
    Public Class frmExtendedMessage
        Inherits Form
        Public Enum MessageLevel
            Info
            Warning
            Err
            slTitle
            slInfo
        End Enum
        Private ReadOnly tbLines As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}
        Private ReadOnly lblHeader As New Label With {.Dock = DockStyle.Top, .Height = 30}
        Private ReadOnly lines As New List(Of String)
        Private _hasFatal As Boolean

        Public Sub New()
            ClientSize = New Size(600, 400)
            StartPosition = FormStartPosition.CenterScreen
            Dim btOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
            Controls.AddRange({tbLines, lblHeader, btOK})
            AcceptButton = btOK
        End Sub

        ''' <summary>
        ''' True once an error line was added.
        ''' </summary>
        Public ReadOnly Property HasFatal As Boolean
            Get
                Return _hasFatal
            End Get
        End Property

        Public Sub AddLine(ByVal text As String, Optional ByVal level As MessageLevel = MessageLevel.Err)
            Add(text, level)
        End Sub

        Public Sub Add(ByVal text As String, Optional ByVal level As MessageLevel = MessageLevel.Err)
            lines.Add(If(level = MessageLevel.Err, "ERREUR ", "") & text)
            _hasFatal = _hasFatal OrElse level = MessageLevel.Err
        End Sub

        Public Overloads Function ShowDialog(ByVal title As String, ByVal header As String) As DialogResult
            Text = title
            lblHeader.Text = header
            tbLines.Lines = lines.ToArray()
            Return ShowDialog()
        End Function
    End Class

    Public Class frmStatus
        Inherits Form
        Private ReadOnly lblText As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
        Public Sub New()
            ClientSize = New Size(300, 60)
            StartPosition = FormStartPosition.CenterScreen
            Controls.Add(lblText)
        End Sub
        Public Overloads Sub Show(ByVal text As String)
            lblText.Text = text
            Show()
            Refresh()
        End Sub
    End Class

    Public NotInheritable Class SyvozaMessage
        Public Shared Function Show(ByVal text As String, ByVal title As String) As DialogResult
            Using f As New Form With {.Text = title, .ClientSize = New Size(380, 110), .StartPosition = FormStartPosition.CenterScreen}
                Dim btOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(290, 78)}
                f.Controls.AddRange({New Label With {.Text = text, .Location = New Point(12, 12), .Size = New Size(356, 60)}, btOK})
                f.AcceptButton = btOK
                Return f.ShowDialog()
            End Using
        End Function
        Public Shared Function Show(ByVal text As String, ByVal text2 As String, ByVal title As String) As DialogResult
            Return Show(text & vbCrLf & text2, title)
        End Function
    End Class

    ''' <summary>
    ''' Picks one item of a list.
    ''' </summary>
    Public Class frmCombo
        Inherits Form
        Private ReadOnly cbItems As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(12, 12), .Width = 260}
        Public Sub New()
            ClientSize = New Size(284, 76)
            StartPosition = FormStartPosition.CenterScreen
            Dim btOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(116, 44)}
            Dim btCancel As New Button With {.Text = "Annuler", .DialogResult = DialogResult.Cancel, .Location = New Point(197, 44)}
            Controls.AddRange({cbItems, btOK, btCancel})
            AcceptButton = btOK
            CancelButton = btCancel
        End Sub
        Public Overloads Function ShowDialog(ByVal title As String, ByVal items As List(Of ListItem)) As DialogResult
            Text = title
            cbItems.Items.AddRange(items.ToArray())
            Dim res = ShowDialog()
            Return If(cbItems.SelectedItem Is Nothing, DialogResult.Cancel, res)
        End Function
        Public ReadOnly Property Result As String
            Get
                Return CType(cbItems.SelectedItem, ListItem).Value
            End Get
        End Property
        Public ReadOnly Property ResultValue As Object
            Get
                Return CType(cbItems.SelectedItem, ListItem).ID
            End Get
        End Property
    End Class

    Public Class ListItem
        Public ReadOnly Property Value As String
        Public ReadOnly Property ID As Integer
        Public Sub New(ByVal value As String, ByVal id As Integer)
            Me.Value = value
            Me.ID = id
        End Sub
        Public Overrides Function ToString() As String
            Return Value
        End Function
    End Class

    ''' <summary>
    ''' One column of a frmBaseGrid: caption, kind and decimals shown.
    ''' </summary>
    Public Class cGridColDesc
        Public Enum gridColType
            Link
            Dec2
            NoFormat
        End Enum
        Public ReadOnly caption As String
        Public ReadOnly colType As gridColType
        Public ReadOnly decimals As Integer
        Public Sub New(ByVal caption As String, ByVal colType As gridColType, Optional ByVal decimals As Integer = 0)
            Me.caption = caption
            Me.colType = colType
            Me.decimals = decimals
        End Sub
    End Class
End Namespace
