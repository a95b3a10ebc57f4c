Partial Class frmUzavImport
    Inherits AfrmOkZrusit

    Friend WithEvents cmdFileOpen As System.Windows.Forms.Button
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents eSubor As System.Windows.Forms.TextBox
    Friend WithEvents lblSubor As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblStav As System.Windows.Forms.Label
    Friend WithEvents prbPriebeh As System.Windows.Forms.ProgressBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblMesiac As System.Windows.Forms.Label
    Friend WithEvents eMesiac As ControlLib.netEditBox
    Friend WithEvents eRok As ControlLib.netEditBox
    Friend WithEvents lblRok As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmUzavImport))
        Me.cmdFileOpen = New System.Windows.Forms.Button
        Me.eSubor = New System.Windows.Forms.TextBox
        Me.lblSubor = New System.Windows.Forms.Label
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.prbPriebeh = New System.Windows.Forms.ProgressBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblStav = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblMesiac = New System.Windows.Forms.Label
        Me.eMesiac = New ControlLib.netEditBox
        Me.eRok = New ControlLib.netEditBox
        Me.lblRok = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdFileOpen
        '
        Me.cmdFileOpen.Image = CType(resources.GetObject("cmdFileOpen.Image"), System.Drawing.Image)
        Me.cmdFileOpen.Location = New System.Drawing.Point(480, 128)
        Me.cmdFileOpen.Name = "cmdFileOpen"
        Me.cmdFileOpen.Size = New System.Drawing.Size(24, 20)
        Me.cmdFileOpen.TabIndex = 3
        '
        'eSubor
        '
        Me.eSubor.Location = New System.Drawing.Point(64, 128)
        Me.eSubor.MaxLength = 100
        Me.eSubor.Name = "eSubor"
        Me.eSubor.Size = New System.Drawing.Size(408, 20)
        Me.eSubor.TabIndex = 2
        Me.eSubor.Text = ""
        '
        'lblSubor
        '
        Me.lblSubor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSubor.Location = New System.Drawing.Point(16, 128)
        Me.lblSubor.Name = "lblSubor"
        Me.lblSubor.Size = New System.Drawing.Size(129, 20)
        Me.lblSubor.TabIndex = 22
        Me.lblSubor.Text = "Súbor"
        Me.lblSubor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'prbPriebeh
        '
        Me.prbPriebeh.Location = New System.Drawing.Point(64, 184)
        Me.prbPriebeh.Name = "prbPriebeh"
        Me.prbPriebeh.Size = New System.Drawing.Size(408, 20)
        Me.prbPriebeh.TabIndex = 23
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 184)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 20)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Priebeh"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStav
        '
        Me.lblStav.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStav.Location = New System.Drawing.Point(64, 160)
        Me.lblStav.Name = "lblStav"
        Me.lblStav.Size = New System.Drawing.Size(272, 20)
        Me.lblStav.TabIndex = 25
        Me.lblStav.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(504, 20)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "UPOZORNENIE: Len pre import údajov zo súboru ImportUzav.xls (xlsx) z inštalačného" & _
        " CD "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMesiac
        '
        Me.lblMesiac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMesiac.Location = New System.Drawing.Point(16, 88)
        Me.lblMesiac.Name = "lblMesiac"
        Me.lblMesiac.Size = New System.Drawing.Size(129, 20)
        Me.lblMesiac.TabIndex = 27
        Me.lblMesiac.Text = "Mesiac"
        Me.lblMesiac.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eMesiac
        '
        Me.eMesiac.Caption = ""
        Me.eMesiac.DecimalPlaces = 0
        Me.eMesiac.EnableEdit = True
        Me.eMesiac.EnableNegativeValue = False
        Me.eMesiac.IntPlaces = 2
        Me.eMesiac.KeepEnabledSelectBox = False
        Me.eMesiac.KodDouble = 0
        Me.eMesiac.KodInt1 = 0
        Me.eMesiac.KodInt2 = 0
        Me.eMesiac.KodString1 = Nothing
        Me.eMesiac.KodString2 = Nothing
        Me.eMesiac.Location = New System.Drawing.Point(64, 88)
        Me.eMesiac.MultiLine = False
        Me.eMesiac.Name = "eMesiac"
        Me.eMesiac.NumericValue = True
        Me.eMesiac.Size = New System.Drawing.Size(32, 24)
        Me.eMesiac.TabIndex = 0
        Me.eMesiac.tbPasswordChar = Microsoft.VisualBasic.ChrW(0)
        Me.eMesiac.tbText = ""
        Me.eMesiac.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.eMesiac.TextBoxMaxLength = 2
        Me.eMesiac.TextBoxWidth = 0
        Me.eMesiac.TypeCombo = False
        Me.eMesiac.Upper1Char = False
        Me.eMesiac.UpperChars = False
        Me.eMesiac.VisibleCaption = False
        Me.eMesiac.VisibleSelectBox = False
        '
        'eRok
        '
        Me.eRok.AcceptableChars = Nothing
        Me.eRok.Caption = ""
        Me.eRok.DecimalPlaces = 0
        Me.eRok.EnableEdit = True
        Me.eRok.EnableNegativeValue = False
        Me.eRok.IntPlaces = 4
        Me.eRok.KeepEnabledSelectBox = False
        Me.eRok.KodDouble = 0
        Me.eRok.KodInt1 = 0
        Me.eRok.KodInt2 = 0
        Me.eRok.KodString1 = Nothing
        Me.eRok.KodString2 = Nothing
        Me.eRok.Location = New System.Drawing.Point(216, 88)
        Me.eRok.MultiLine = False
        Me.eRok.Name = "eRok"
        Me.eRok.NumericValue = True
        Me.eRok.Size = New System.Drawing.Size(48, 24)
        Me.eRok.TabIndex = 1
        Me.eRok.tbPasswordChar = Microsoft.VisualBasic.ChrW(0)
        Me.eRok.tbText = ""
        Me.eRok.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.eRok.TextBoxMaxLength = 4
        Me.eRok.TextBoxWidth = 0
        Me.eRok.TypeCombo = False
        Me.eRok.Upper1Char = False
        Me.eRok.UpperChars = False
        Me.eRok.VisibleCaption = False
        Me.eRok.VisibleSelectBox = False
        '
        'lblRok
        '
        Me.lblRok.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRok.Location = New System.Drawing.Point(176, 88)
        Me.lblRok.Name = "lblRok"
        Me.lblRok.Size = New System.Drawing.Size(129, 20)
        Me.lblRok.TabIndex = 29
        Me.lblRok.Text = "Rok"
        Me.lblRok.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(148, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(360, 20)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Importom sa prepíšu pôvodné uzávierky prerušení v danom mesiaci"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmUzavImport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(634, 232)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.eRok)
        Me.Controls.Add(Me.lblRok)
        Me.Controls.Add(Me.eMesiac)
        Me.Controls.Add(Me.lblMesiac)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.prbPriebeh)
        Me.Controls.Add(Me.lblStav)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdFileOpen)
        Me.Controls.Add(Me.eSubor)
        Me.Controls.Add(Me.lblSubor)
        Me.Name = "frmUzavImport"
        Me.Text = "Import uzávierok dochádzky"
        Me.Controls.SetChildIndex(Me.lblSubor, 0)
        Me.Controls.SetChildIndex(Me.eSubor, 0)
        Me.Controls.SetChildIndex(Me.cmdFileOpen, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.lblStav, 0)
        Me.Controls.SetChildIndex(Me.prbPriebeh, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.lblMesiac, 0)
        Me.Controls.SetChildIndex(Me.eMesiac, 0)
        Me.Controls.SetChildIndex(Me.lblRok, 0)
        Me.Controls.SetChildIndex(Me.eRok, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
