Partial Class frmZamestnanciImportPrerNarok
    Inherits AfrmOkZrusit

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

    Friend WithEvents cmdFileOpen As System.Windows.Forms.Button
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents eSubor As System.Windows.Forms.TextBox
    Friend WithEvents lblSubor As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblStav As System.Windows.Forms.Label
    Friend WithEvents prbPriebeh As System.Windows.Forms.ProgressBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents eRok As ControlLib.netEditBox
    Friend WithEvents lblRok As System.Windows.Forms.Label
    Friend WithEvents chkUdajeDni As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZamestnanciImportPrerNarok))
        Me.cmdFileOpen = New System.Windows.Forms.Button()
        Me.eSubor = New System.Windows.Forms.TextBox()
        Me.lblSubor = New System.Windows.Forms.Label()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.prbPriebeh = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblStav = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.eRok = New ControlLib.netEditBox()
        Me.lblRok = New System.Windows.Forms.Label()
        Me.chkUdajeDni = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'cmdFileOpen
        '
        Me.cmdFileOpen.Image = CType(resources.GetObject("cmdFileOpen.Image"), System.Drawing.Image)
        Me.cmdFileOpen.Location = New System.Drawing.Point(544, 104)
        Me.cmdFileOpen.Name = "cmdFileOpen"
        Me.cmdFileOpen.Size = New System.Drawing.Size(24, 20)
        Me.cmdFileOpen.TabIndex = 2
        '
        'eSubor
        '
        Me.eSubor.Location = New System.Drawing.Point(88, 104)
        Me.eSubor.MaxLength = 100
        Me.eSubor.Name = "eSubor"
        Me.eSubor.Size = New System.Drawing.Size(448, 20)
        Me.eSubor.TabIndex = 1
        '
        'lblSubor
        '
        Me.lblSubor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSubor.Location = New System.Drawing.Point(40, 104)
        Me.lblSubor.Name = "lblSubor"
        Me.lblSubor.Size = New System.Drawing.Size(129, 20)
        Me.lblSubor.TabIndex = 22
        Me.lblSubor.Text = "Súbor"
        Me.lblSubor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'prbPriebeh
        '
        Me.prbPriebeh.Location = New System.Drawing.Point(88, 176)
        Me.prbPriebeh.Name = "prbPriebeh"
        Me.prbPriebeh.Size = New System.Drawing.Size(448, 20)
        Me.prbPriebeh.TabIndex = 23
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 176)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 20)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Priebeh"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStav
        '
        Me.lblStav.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStav.Location = New System.Drawing.Point(88, 152)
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
        Me.Label2.Size = New System.Drawing.Size(576, 20)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "UPOZORNENIE: Len pre import údajov zo súboru ImportPrerusNarok.xls z inštalačnéh" &
    "o CD "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'eRok
        '
        Me.eRok.Caption = ""
        Me.eRok.DecimalPlaces = 0
        Me.eRok.EnableEdit = True
        Me.eRok.EnableNegativeValue = False
        Me.eRok.IntPlaces = 4
        Me.eRok.KeepEnabledSelectBox = False
        Me.eRok.KodDouble = 0R
        Me.eRok.KodInt1 = 0
        Me.eRok.KodInt2 = 0
        Me.eRok.KodString1 = Nothing
        Me.eRok.KodString2 = Nothing
        Me.eRok.Location = New System.Drawing.Point(88, 72)
        Me.eRok.MultiLine = False
        Me.eRok.Name = "eRok"
        Me.eRok.NumericValue = True
        Me.eRok.Size = New System.Drawing.Size(48, 24)
        Me.eRok.TabIndex = 0
        Me.eRok.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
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
        Me.lblRok.Location = New System.Drawing.Point(40, 72)
        Me.lblRok.Name = "lblRok"
        Me.lblRok.Size = New System.Drawing.Size(129, 20)
        Me.lblRok.TabIndex = 31
        Me.lblRok.Text = "Rok"
        Me.lblRok.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkUdajeDni
        '
        Me.chkUdajeDni.AutoSize = True
        Me.chkUdajeDni.Location = New System.Drawing.Point(88, 136)
        Me.chkUdajeDni.Name = "chkUdajeDni"
        Me.chkUdajeDni.Size = New System.Drawing.Size(194, 17)
        Me.chkUdajeDni.TabIndex = 2
        Me.chkUdajeDni.Text = "Importované údaje zadané v dňoch"
        Me.chkUdajeDni.UseVisualStyleBackColor = True
        '
        'frmZamestnanciImportPrerNarok
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(690, 216)
        Me.Controls.Add(Me.chkUdajeDni)
        Me.Controls.Add(Me.eRok)
        Me.Controls.Add(Me.lblRok)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.prbPriebeh)
        Me.Controls.Add(Me.lblStav)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdFileOpen)
        Me.Controls.Add(Me.eSubor)
        Me.Controls.Add(Me.lblSubor)
        Me.Name = "frmZamestnanciImportPrerNarok"
        Me.Text = "Import nárokov prerušení"
        Me.Controls.SetChildIndex(Me.lblSubor, 0)
        Me.Controls.SetChildIndex(Me.eSubor, 0)
        Me.Controls.SetChildIndex(Me.cmdFileOpen, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.lblStav, 0)
        Me.Controls.SetChildIndex(Me.prbPriebeh, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.lblRok, 0)
        Me.Controls.SetChildIndex(Me.eRok, 0)
        Me.Controls.SetChildIndex(Me.chkUdajeDni, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
