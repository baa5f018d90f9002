<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSelectRoom
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.chkTSNR = New System.Windows.Forms.CheckBox()
        Me.chkRBNR = New System.Windows.Forms.CheckBox()
        Me.chkRKVID = New System.Windows.Forms.CheckBox()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.lstRooms = New ISH.ISH_ListView()
        Me.colTSNR = New System.Windows.Forms.ColumnHeader()
        Me.colRBNR = New System.Windows.Forms.ColumnHeader()
        Me.colRKVID = New System.Windows.Forms.ColumnHeader()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.colNutzung = New System.Windows.Forms.ColumnHeader()
        Me.chkRaumnutzung = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(348, 378)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Menu
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Menu
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Abbrechen"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'chkTSNR
        '
        Me.chkTSNR.AutoSize = True
        Me.chkTSNR.Checked = True
        Me.chkTSNR.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTSNR.Location = New System.Drawing.Point(15, 67)
        Me.chkTSNR.Name = "chkTSNR"
        Me.chkTSNR.Size = New System.Drawing.Size(108, 17)
        Me.chkTSNR.TabIndex = 1
        Me.chkTSNR.Text = "Türschlildnummer"
        Me.chkTSNR.UseVisualStyleBackColor = True
        '
        'chkRBNR
        '
        Me.chkRBNR.AutoSize = True
        Me.chkRBNR.Location = New System.Drawing.Point(226, 67)
        Me.chkRBNR.Name = "chkRBNR"
        Me.chkRBNR.Size = New System.Drawing.Size(115, 17)
        Me.chkRBNR.TabIndex = 2
        Me.chkRBNR.Text = "Raumbuchnummer"
        Me.chkRBNR.UseVisualStyleBackColor = True
        '
        'chkRKVID
        '
        Me.chkRKVID.AutoSize = True
        Me.chkRKVID.Location = New System.Drawing.Point(347, 67)
        Me.chkRKVID.Name = "chkRKVID"
        Me.chkRKVID.Size = New System.Drawing.Size(68, 17)
        Me.chkRKVID.TabIndex = 3
        Me.chkRKVID.Text = "Raum ID"
        Me.chkRKVID.UseVisualStyleBackColor = True
        '
        'txtFilter
        '
        Me.txtFilter.Location = New System.Drawing.Point(15, 90)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(226, 20)
        Me.txtFilter.TabIndex = 4
        '
        'lstRooms
        '
        Me.lstRooms.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colTSNR, Me.colNutzung, Me.colRBNR, Me.colRKVID})
        Me.lstRooms.FullRowSelect = True
        Me.lstRooms.Location = New System.Drawing.Point(15, 116)
        Me.lstRooms.MultiSelect = False
        Me.lstRooms.Name = "lstRooms"
        Me.lstRooms.Size = New System.Drawing.Size(479, 256)
        Me.lstRooms.TabIndex = 5
        Me.lstRooms.UseCompatibleStateImageBehavior = False
        Me.lstRooms.View = System.Windows.Forms.View.Details
        '
        'colTSNR
        '
        Me.colTSNR.Text = "Türschildnummer"
        Me.colTSNR.Width = 108
        '
        'colRBNR
        '
        Me.colRBNR.Text = "Raumbuchnummer"
        Me.colRBNR.Width = 106
        '
        'colRKVID
        '
        Me.colRKVID.Text = "Raum ID"
        Me.colRKVID.Width = 131
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 18)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Raumauswahl"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Suchen in..."
        '
        'colNutzung
        '
        Me.colNutzung.Text = "Raumnutzung"
        Me.colNutzung.Width = 100
        '
        'chkRaumnutzung
        '
        Me.chkRaumnutzung.AutoSize = True
        Me.chkRaumnutzung.Location = New System.Drawing.Point(129, 67)
        Me.chkRaumnutzung.Name = "chkRaumnutzung"
        Me.chkRaumnutzung.Size = New System.Drawing.Size(92, 17)
        Me.chkRaumnutzung.TabIndex = 3
        Me.chkRaumnutzung.Text = "Raumnutzung"
        Me.chkRaumnutzung.UseVisualStyleBackColor = True
        '
        'FSelectRoom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(506, 419)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstRooms)
        Me.Controls.Add(Me.txtFilter)
        Me.Controls.Add(Me.chkRaumnutzung)
        Me.Controls.Add(Me.chkRKVID)
        Me.Controls.Add(Me.chkRBNR)
        Me.Controls.Add(Me.chkTSNR)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FSelectRoom"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Raumauswahl"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents chkTSNR As System.Windows.Forms.CheckBox
    Friend WithEvents chkRBNR As System.Windows.Forms.CheckBox
    Friend WithEvents chkRKVID As System.Windows.Forms.CheckBox
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents lstRooms As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents colTSNR As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRBNR As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRKVID As System.Windows.Forms.ColumnHeader
    Friend WithEvents colNutzung As ColumnHeader
    Friend WithEvents chkRaumnutzung As CheckBox
End Class
