''' <summary>
''' Prompts for a single string under a caller-set title and lets the user pick a label fore and
''' back colour with a colour dialog, previewing both on two link labels. Each colour setter
''' reapplies the stored pair to both links, so the preview stays consistent whichever colour
''' changes. After the form closes, the caller reads StringEntered, the two colours and
''' CancelPressed.
''' </summary>
Public Class frmStringEntry

    Private m_CancelPressed As Boolean = False
    Private m_LabelForeColor As Color = Color.Black
    Private m_LabelBackColor As Color = Color.BlanchedAlmond

    Public Sub New(ByVal title As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.Title = title

    End Sub

    Property Title() As String
        Get
            ' Title is read from and written straight to the label, so it has no separate field.
            Title = lblTitle.Text
        End Get
        Set(ByVal Value As String)
            lblTitle.Text = Value
        End Set
    End Property

    Property LabelForeColor() As Color
        Get
            Return m_LabelForeColor
        End Get
        Set(ByVal Value As Color)
            ' Both links draw their text in the fore colour over the back colour, so setting
            ' either colour repaints both controls with the full pair.
            m_LabelForeColor = Value
            lblLabelForeColor.LinkColor = Value
            lblLabelBackColor.LinkColor = Value
            lblLabelForeColor.BackColor = m_LabelBackColor
            lblLabelBackColor.BackColor = m_LabelBackColor
        End Set
    End Property

    Property LabelBackColor() As Color
        Get
            Return m_LabelBackColor
        End Get
        Set(ByVal Value As Color)
            m_LabelBackColor = Value
            lblLabelForeColor.LinkColor = m_LabelForeColor
            lblLabelBackColor.LinkColor = m_LabelForeColor
            lblLabelForeColor.BackColor = Value
            lblLabelBackColor.BackColor = Value
        End Set
    End Property

    ReadOnly Property StringEntered() As String
        Get
            Return txtString.Text
        End Get
    End Property

    ''' <summary>
    ''' This is True only after Cancel; OK resets it, and closing the window any other way leaves it
    ''' False.
    ''' </summary>
    ReadOnly Property CancelPressed() As Boolean
        Get
            Return m_CancelPressed
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        m_CancelPressed = False
        ' Closing a modal form keeps the text and colours readable; StringEntered returns the text
        ' even after Cancel.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_CancelPressed = True
        Me.Close()
    End Sub

    Private Sub lblLabelForeColor_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblLabelForeColor.LinkClicked
        ' One colour dialog serves both links, and the colour is applied only when the dialog
        ' returns OK.
        If cldColors.ShowDialog() = DialogResult.OK Then
            LabelForeColor = cldColors.Color
        End If
    End Sub

    Private Sub lblLabelBackColor_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblLabelBackColor.LinkClicked
        If cldColors.ShowDialog() = DialogResult.OK Then
            LabelBackColor = cldColors.Color
        End If
    End Sub
End Class
