' Stand-in for the infrastructure's base form of every panel: a header, the modified-by labels,
' a focus box, and the place where the presenter's status and messages show. Not the real form.
Namespace TALMEBEX.Infrastructure.Layout

    Public Class BaseClass_Form
        Inherits Form

        Protected lblmodifiedDate As New Label With {.Name = "lblmodifiedDate", .AutoSize = True, .Location = New System.Drawing.Point(560, 4)}
        Protected lblModifiedUser As New Label With {.Name = "lblModifiedUser", .AutoSize = True, .Location = New System.Drawing.Point(680, 4)}
        Protected txtFocus As New TextBox With {.Name = "txtFocus", .Location = New System.Drawing.Point(-100, -100), .Size = New System.Drawing.Size(1, 1)}
        Private ReadOnly lblHeader As New Label With {.Name = "lblHeader", .Dock = DockStyle.Top, .Height = 24, .Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)}
        Private ReadOnly lstMessages As New ListBox With {.Name = "lstMessages", .Dock = DockStyle.Bottom, .Height = 56, .ForeColor = System.Drawing.Color.DarkRed}
        Private ReadOnly lblStatus As New Label With {.Name = "lblStatus", .Dock = DockStyle.Bottom, .Height = 18}

        Public Sub New()
            Controls.AddRange(New System.Windows.Forms.Control() {lblmodifiedDate, lblModifiedUser, txtFocus, lblHeader, lstMessages, lblStatus})
        End Sub

        Public Property HeaderText As String
            Get
                Return lblHeader.Text
            End Get
            Set(ByVal value As String)
                lblHeader.Text = value
            End Set
        End Property

        ''' <summary>Each panel names the controls it locks; the base form has none of its own.</summary>
        Protected Overridable Sub MakeReadOnly(ByVal value As Boolean)
        End Sub

        ''' <summary>Shows the messages one to a line; an empty list clears them.</summary>
        Public Sub ShowMessages(ByVal messages As IEnumerable(Of String))
            lstMessages.Items.Clear()
            lstMessages.Items.AddRange(messages.Cast(Of Object)().ToArray())
        End Sub

        Public Sub ShowStatus(ByVal status As String)
            lblStatus.Text = status
        End Sub

    End Class

End Namespace
