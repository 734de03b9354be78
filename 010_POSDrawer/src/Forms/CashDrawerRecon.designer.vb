Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CashDrawerRecon
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CashDrawerRecon))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtCheckAmount = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnAddCheck = New System.Windows.Forms.Button()
        Me.lvwChecks = New System.Windows.Forms.ListView()
        Me.txtTotalChecks = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtTotalStartingCash = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtTotalCash = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txt100Total = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt001Qty = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt001Total = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt50Total = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt005Qty = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt20Total = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt005Total = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt10Total = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt010Qty = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt010Total = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt5Total = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt025Qty = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt1Total = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt025Total = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt050Total = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt050Qty = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt100Qty = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt1Qty = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt50Qty = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt5Qty = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt20Qty = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txt10Qty = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txtTotalCashReceived = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtOpenedBy = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtOpened = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtCashedChecks = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtRemoveCash = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtAddCash = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtVoidCount = New System.Windows.Forms.TextBox()
        Me.txtRefundCount = New System.Windows.Forms.TextBox()
        Me.txtCreditCount = New System.Windows.Forms.TextBox()
        Me.txtSalesCount = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtTotalCredit = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txtTotal = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.btnNumPad = New System.Windows.Forms.Button()
        Me.txtSC = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtNoSales = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.txtTrade = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtGC = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtEBT = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "100's"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 23)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "50's"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 23)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "20's"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 23)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "10's"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 23)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "5's"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 146)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 23)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "1's"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 172)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 23)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "0.50"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 198)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 23)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "0.25"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 224)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 23)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "0.10"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 250)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(37, 23)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "0.05"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 276)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(37, 23)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "0.01"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtCheckAmount)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.btnAddCheck)
        Me.GroupBox1.Controls.Add(Me.lvwChecks)
        Me.GroupBox1.Location = New System.Drawing.Point(272, 77)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(10, 5, 10, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(194, 426)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Checks"
        '
        'txtCheckAmount
        '
        Me.txtCheckAmount.BackColor = System.Drawing.SystemColors.Window
        Me.txtCheckAmount.DecimalPlaces = 2
        Me.txtCheckAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCheckAmount.Location = New System.Drawing.Point(6, 35)
        Me.txtCheckAmount.Name = "txtCheckAmount"
        Me.txtCheckAmount.Size = New System.Drawing.Size(100, 20)
        Me.txtCheckAmount.TabIndex = 11
        Me.txtCheckAmount.Text = "0.00"
        Me.txtCheckAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 19)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(105, 13)
        Me.Label14.TabIndex = 38
        Me.Label14.Text = "Enter Check Amount"
        '
        'btnAddCheck
        '
        Me.btnAddCheck.Location = New System.Drawing.Point(112, 12)
        Me.btnAddCheck.Name = "btnAddCheck"
        Me.btnAddCheck.Size = New System.Drawing.Size(75, 46)
        Me.btnAddCheck.TabIndex = 12
        Me.btnAddCheck.Text = "Add"
        Me.btnAddCheck.UseVisualStyleBackColor = True
        '
        'lvwChecks
        '
        Me.lvwChecks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvwChecks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwChecks.FullRowSelect = True
        Me.lvwChecks.GridLines = True
        Me.lvwChecks.Location = New System.Drawing.Point(6, 64)
        Me.lvwChecks.MultiSelect = False
        Me.lvwChecks.Name = "lvwChecks"
        Me.lvwChecks.Size = New System.Drawing.Size(182, 356)
        Me.lvwChecks.TabIndex = 13
        Me.lvwChecks.TabStop = False
        Me.lvwChecks.UseCompatibleStateImageBehavior = False
        Me.lvwChecks.View = System.Windows.Forms.View.Details
        '
        'txtTotalChecks
        '
        Me.txtTotalChecks.BackColor = System.Drawing.SystemColors.Info
        Me.txtTotalChecks.DecimalPlaces = 2
        Me.txtTotalChecks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalChecks.Location = New System.Drawing.Point(79, 45)
        Me.txtTotalChecks.Name = "txtTotalChecks"
        Me.txtTotalChecks.ReadOnly = True
        Me.txtTotalChecks.Size = New System.Drawing.Size(100, 20)
        Me.txtTotalChecks.TabIndex = 36
        Me.txtTotalChecks.TabStop = False
        Me.txtTotalChecks.Text = "0.00"
        Me.txtTotalChecks.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(27, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(46, 13)
        Me.Label13.TabIndex = 35
        Me.Label13.Text = "Checks:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.txtTotalStartingCash)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtTotalCash)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txt100Total)
        Me.GroupBox2.Controls.Add(Me.txt001Qty)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txt001Total)
        Me.GroupBox2.Controls.Add(Me.txt50Total)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txt005Qty)
        Me.GroupBox2.Controls.Add(Me.txt20Total)
        Me.GroupBox2.Controls.Add(Me.txt005Total)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txt10Total)
        Me.GroupBox2.Controls.Add(Me.txt010Qty)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txt010Total)
        Me.GroupBox2.Controls.Add(Me.txt5Total)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txt025Qty)
        Me.GroupBox2.Controls.Add(Me.txt1Total)
        Me.GroupBox2.Controls.Add(Me.txt025Total)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txt050Total)
        Me.GroupBox2.Controls.Add(Me.txt050Qty)
        Me.GroupBox2.Controls.Add(Me.txt100Qty)
        Me.GroupBox2.Controls.Add(Me.txt1Qty)
        Me.GroupBox2.Controls.Add(Me.txt50Qty)
        Me.GroupBox2.Controls.Add(Me.txt5Qty)
        Me.GroupBox2.Controls.Add(Me.txt20Qty)
        Me.GroupBox2.Controls.Add(Me.txt10Qty)
        Me.GroupBox2.Location = New System.Drawing.Point(19, 102)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(10, 5, 10, 10)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(233, 401)
        Me.GroupBox2.TabIndex = 20
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Cash"
        '
        'txtTotalStartingCash
        '
        Me.txtTotalStartingCash.BackColor = System.Drawing.SystemColors.Info
        Me.txtTotalStartingCash.DecimalPlaces = 2
        Me.txtTotalStartingCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalStartingCash.Location = New System.Drawing.Point(134, 330)
        Me.txtTotalStartingCash.Name = "txtTotalStartingCash"
        Me.txtTotalStartingCash.ReadOnly = True
        Me.txtTotalStartingCash.Size = New System.Drawing.Size(90, 20)
        Me.txtTotalStartingCash.TabIndex = 36
        Me.txtTotalStartingCash.TabStop = False
        Me.txtTotalStartingCash.Text = "0.00"
        Me.txtTotalStartingCash.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 333)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(122, 13)
        Me.Label15.TabIndex = 35
        Me.Label15.Text = "Starting Cash In Drawer:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTotalCash
        '
        Me.txtTotalCash.BackColor = System.Drawing.SystemColors.Info
        Me.txtTotalCash.DecimalPlaces = 2
        Me.txtTotalCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalCash.Location = New System.Drawing.Point(134, 304)
        Me.txtTotalCash.Name = "txtTotalCash"
        Me.txtTotalCash.ReadOnly = True
        Me.txtTotalCash.Size = New System.Drawing.Size(90, 20)
        Me.txtTotalCash.TabIndex = 34
        Me.txtTotalCash.TabStop = False
        Me.txtTotalCash.Text = "0.00"
        Me.txtTotalCash.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(18, 307)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(110, 13)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "Total Cash In Drawer:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt100Total
        '
        Me.txt100Total.BackColor = System.Drawing.SystemColors.Info
        Me.txt100Total.DecimalPlaces = 2
        Me.txt100Total.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt100Total.Location = New System.Drawing.Point(134, 18)
        Me.txt100Total.Name = "txt100Total"
        Me.txt100Total.ReadOnly = True
        Me.txt100Total.Size = New System.Drawing.Size(90, 20)
        Me.txt100Total.TabIndex = 1
        Me.txt100Total.TabStop = False
        Me.txt100Total.Text = "0.00"
        Me.txt100Total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt001Qty
        '
        Me.txt001Qty.DecimalPlaces = 0
        Me.txt001Qty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt001Qty.Location = New System.Drawing.Point(49, 278)
        Me.txt001Qty.Name = "txt001Qty"
        Me.txt001Qty.Size = New System.Drawing.Size(79, 20)
        Me.txt001Qty.TabIndex = 10
        Me.txt001Qty.Text = "0"
        Me.txt001Qty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt001Total
        '
        Me.txt001Total.BackColor = System.Drawing.SystemColors.Info
        Me.txt001Total.DecimalPlaces = 2
        Me.txt001Total.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt001Total.Location = New System.Drawing.Point(134, 278)
        Me.txt001Total.Name = "txt001Total"
        Me.txt001Total.ReadOnly = True
        Me.txt001Total.Size = New System.Drawing.Size(90, 20)
        Me.txt001Total.TabIndex = 31
        Me.txt001Total.TabStop = False
        Me.txt001Total.Text = "0.00"
        Me.txt001Total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt50Total
        '
        Me.txt50Total.BackColor = System.Drawing.SystemColors.Info
        Me.txt50Total.DecimalPlaces = 2
        Me.txt50Total.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt50Total.Location = New System.Drawing.Point(134, 44)
        Me.txt50Total.Name = "txt50Total"
        Me.txt50Total.ReadOnly = True
        Me.txt50Total.Size = New System.Drawing.Size(90, 20)
        Me.txt50Total.TabIndex = 3
        Me.txt50Total.TabStop = False
        Me.txt50Total.Text = "0.00"
        Me.txt50Total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt005Qty
        '
        Me.txt005Qty.DecimalPlaces = 0
        Me.txt005Qty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt005Qty.Location = New System.Drawing.Point(49, 252)
        Me.txt005Qty.Name = "txt005Qty"
        Me.txt005Qty.Size = New System.Drawing.Size(79, 20)
        Me.txt005Qty.TabIndex = 9
        Me.txt005Qty.Text = "0"
        Me.txt005Qty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt20Total
        '
        Me.txt20Total.BackColor = System.Drawing.SystemColors.Info
        Me.txt20Total.DecimalPlaces = 2
        Me.txt20Total.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt20Total.Location = New System.Drawing.Point(134, 70)
        Me.txt20Total.Name = "txt20Total"
        Me.txt20Total.ReadOnly = True
        Me.txt20Total.Size = New System.Drawing.Size(90, 20)
        Me.txt20Total.TabIndex = 5
        Me.txt20Total.TabStop = False
        Me.txt20Total.Text = "0.00"
        Me.txt20Total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt005Total
        '
        Me.txt005Total.BackColor = System.Drawing.SystemColors.Info
        Me.txt005Total.DecimalPlaces = 2
        Me.txt005Total.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt005Total.Location = New System.Drawing.Point(134, 252)
        Me.txt005Total.Name = "txt005Total"
        Me.txt005Total.ReadOnly = True
        Me.txt005Total.Size = New System.Drawing.Size(90, 20)
        Me.txt005Total.TabIndex = 28
        Me.txt005Total.TabStop = False
        Me.txt005Total.Text = "0.00"
        Me.txt005Total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt10Total
        '
        Me.txt10Total.BackColor = System.Drawing.SystemColors.Info
        Me.txt10Total.DecimalPlaces = 2
        Me.txt10Total.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt10Total.Location = New System.Drawing.Point(134, 96)
        Me.txt10Total.Name = "txt10Total"
        Me.txt10Total.ReadOnly = True
        Me.txt10Total.Size = New System.Drawing.Size(90, 20)
        Me.txt10Total.TabIndex = 7
        Me.txt10Total.TabStop = False
        Me.txt10Total.Text = "0.00"
        Me.txt10Total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt010Qty
        '
        Me.txt010Qty.DecimalPlaces = 0
        Me.txt010Qty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt010Qty.Location = New System.Drawing.Point(49, 226)
        Me.txt010Qty.Name = "txt010Qty"
        Me.txt010Qty.Size = New System.Drawing.Size(79, 20)
        Me.txt010Qty.TabIndex = 8
        Me.txt010Qty.Text = "0"
        Me.txt010Qty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt010Total
        '
        Me.txt010Total.BackColor = System.Drawing.SystemColors.Info
        Me.txt010Total.DecimalPlaces = 2
        Me.txt010Total.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt010Total.Location = New System.Drawing.Point(134, 226)
        Me.txt010Total.Name = "txt010Total"
        Me.txt010Total.ReadOnly = True
        Me.txt010Total.Size = New System.Drawing.Size(90, 20)
        Me.txt010Total.TabIndex = 25
        Me.txt010Total.TabStop = False
        Me.txt010Total.Text = "0.00"
        Me.txt010Total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt5Total
        '
        Me.txt5Total.BackColor = System.Drawing.SystemColors.Info
        Me.txt5Total.DecimalPlaces = 2
        Me.txt5Total.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt5Total.Location = New System.Drawing.Point(134, 122)
        Me.txt5Total.Name = "txt5Total"
        Me.txt5Total.ReadOnly = True
        Me.txt5Total.Size = New System.Drawing.Size(90, 20)
        Me.txt5Total.TabIndex = 9
        Me.txt5Total.TabStop = False
        Me.txt5Total.Text = "0.00"
        Me.txt5Total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt025Qty
        '
        Me.txt025Qty.DecimalPlaces = 0
        Me.txt025Qty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt025Qty.Location = New System.Drawing.Point(49, 200)
        Me.txt025Qty.Name = "txt025Qty"
        Me.txt025Qty.Size = New System.Drawing.Size(79, 20)
        Me.txt025Qty.TabIndex = 7
        Me.txt025Qty.Text = "0"
        Me.txt025Qty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt1Total
        '
        Me.txt1Total.BackColor = System.Drawing.SystemColors.Info
        Me.txt1Total.DecimalPlaces = 2
        Me.txt1Total.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt1Total.Location = New System.Drawing.Point(134, 148)
        Me.txt1Total.Name = "txt1Total"
        Me.txt1Total.ReadOnly = True
        Me.txt1Total.Size = New System.Drawing.Size(90, 20)
        Me.txt1Total.TabIndex = 11
        Me.txt1Total.TabStop = False
        Me.txt1Total.Text = "0.00"
        Me.txt1Total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt025Total
        '
        Me.txt025Total.BackColor = System.Drawing.SystemColors.Info
        Me.txt025Total.DecimalPlaces = 2
        Me.txt025Total.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt025Total.Location = New System.Drawing.Point(134, 200)
        Me.txt025Total.Name = "txt025Total"
        Me.txt025Total.ReadOnly = True
        Me.txt025Total.Size = New System.Drawing.Size(90, 20)
        Me.txt025Total.TabIndex = 22
        Me.txt025Total.TabStop = False
        Me.txt025Total.Text = "0.00"
        Me.txt025Total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt050Total
        '
        Me.txt050Total.BackColor = System.Drawing.SystemColors.Info
        Me.txt050Total.DecimalPlaces = 2
        Me.txt050Total.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt050Total.Location = New System.Drawing.Point(134, 174)
        Me.txt050Total.Name = "txt050Total"
        Me.txt050Total.ReadOnly = True
        Me.txt050Total.Size = New System.Drawing.Size(90, 20)
        Me.txt050Total.TabIndex = 13
        Me.txt050Total.TabStop = False
        Me.txt050Total.Text = "0.00"
        Me.txt050Total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt050Qty
        '
        Me.txt050Qty.DecimalPlaces = 0
        Me.txt050Qty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt050Qty.Location = New System.Drawing.Point(49, 174)
        Me.txt050Qty.Name = "txt050Qty"
        Me.txt050Qty.Size = New System.Drawing.Size(79, 20)
        Me.txt050Qty.TabIndex = 6
        Me.txt050Qty.Text = "0"
        Me.txt050Qty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt100Qty
        '
        Me.txt100Qty.DecimalPlaces = 0
        Me.txt100Qty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt100Qty.Location = New System.Drawing.Point(49, 18)
        Me.txt100Qty.Name = "txt100Qty"
        Me.txt100Qty.Size = New System.Drawing.Size(79, 20)
        Me.txt100Qty.TabIndex = 0
        Me.txt100Qty.Text = "0"
        Me.txt100Qty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt1Qty
        '
        Me.txt1Qty.DecimalPlaces = 0
        Me.txt1Qty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt1Qty.Location = New System.Drawing.Point(49, 148)
        Me.txt1Qty.Name = "txt1Qty"
        Me.txt1Qty.Size = New System.Drawing.Size(79, 20)
        Me.txt1Qty.TabIndex = 5
        Me.txt1Qty.Text = "0"
        Me.txt1Qty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt50Qty
        '
        Me.txt50Qty.DecimalPlaces = 0
        Me.txt50Qty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt50Qty.Location = New System.Drawing.Point(49, 44)
        Me.txt50Qty.Name = "txt50Qty"
        Me.txt50Qty.Size = New System.Drawing.Size(79, 20)
        Me.txt50Qty.TabIndex = 1
        Me.txt50Qty.Text = "0"
        Me.txt50Qty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt5Qty
        '
        Me.txt5Qty.DecimalPlaces = 0
        Me.txt5Qty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt5Qty.Location = New System.Drawing.Point(49, 122)
        Me.txt5Qty.Name = "txt5Qty"
        Me.txt5Qty.Size = New System.Drawing.Size(79, 20)
        Me.txt5Qty.TabIndex = 4
        Me.txt5Qty.Text = "0"
        Me.txt5Qty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt20Qty
        '
        Me.txt20Qty.DecimalPlaces = 0
        Me.txt20Qty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt20Qty.Location = New System.Drawing.Point(49, 70)
        Me.txt20Qty.Name = "txt20Qty"
        Me.txt20Qty.Size = New System.Drawing.Size(79, 20)
        Me.txt20Qty.TabIndex = 2
        Me.txt20Qty.Text = "0"
        Me.txt20Qty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt10Qty
        '
        Me.txt10Qty.DecimalPlaces = 0
        Me.txt10Qty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt10Qty.Location = New System.Drawing.Point(49, 96)
        Me.txt10Qty.Name = "txt10Qty"
        Me.txt10Qty.Size = New System.Drawing.Size(79, 20)
        Me.txt10Qty.TabIndex = 3
        Me.txt10Qty.Text = "0"
        Me.txt10Qty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalCashReceived
        '
        Me.txtTotalCashReceived.BackColor = System.Drawing.SystemColors.Info
        Me.txtTotalCashReceived.DecimalPlaces = 2
        Me.txtTotalCashReceived.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalCashReceived.Location = New System.Drawing.Point(79, 19)
        Me.txtTotalCashReceived.Name = "txtTotalCashReceived"
        Me.txtTotalCashReceived.ReadOnly = True
        Me.txtTotalCashReceived.Size = New System.Drawing.Size(100, 20)
        Me.txtTotalCashReceived.TabIndex = 38
        Me.txtTotalCashReceived.TabStop = False
        Me.txtTotalCashReceived.Text = "0.00"
        Me.txtTotalCashReceived.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(39, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(34, 13)
        Me.Label17.TabIndex = 37
        Me.Label17.Text = "Cash:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(39, 204)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(34, 13)
        Me.Label16.TabIndex = 39
        Me.Label16.Text = "Total:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 74)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(67, 13)
        Me.Label18.TabIndex = 41
        Me.Label18.Text = "Credit Cards:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(619, 457)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 3, 10, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 46)
        Me.btnCancel.TabIndex = 23
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(538, 457)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 46)
        Me.btnOK.TabIndex = 22
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtOpenedBy)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.txtOpened)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Location = New System.Drawing.Point(19, 19)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(233, 73)
        Me.GroupBox3.TabIndex = 43
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Drawer Details"
        '
        'txtOpenedBy
        '
        Me.txtOpenedBy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOpenedBy.BackColor = System.Drawing.SystemColors.Info
        Me.txtOpenedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpenedBy.Location = New System.Drawing.Point(79, 42)
        Me.txtOpenedBy.Name = "txtOpenedBy"
        Me.txtOpenedBy.ReadOnly = True
        Me.txtOpenedBy.Size = New System.Drawing.Size(140, 20)
        Me.txtOpenedBy.TabIndex = 11
        Me.txtOpenedBy.Text = "Juser"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(10, 44)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(63, 13)
        Me.Label24.TabIndex = 10
        Me.Label24.Text = "Opened By:"
        '
        'txtOpened
        '
        Me.txtOpened.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOpened.BackColor = System.Drawing.SystemColors.Info
        Me.txtOpened.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpened.Location = New System.Drawing.Point(79, 16)
        Me.txtOpened.Name = "txtOpened"
        Me.txtOpened.ReadOnly = True
        Me.txtOpened.Size = New System.Drawing.Size(140, 20)
        Me.txtOpened.TabIndex = 5
        Me.txtOpened.Text = "12/31/22 12:59:59 PM"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(25, 18)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(48, 13)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Opened:"
        '
        'txtCashedChecks
        '
        Me.txtCashedChecks.BackColor = System.Drawing.SystemColors.Info
        Me.txtCashedChecks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCashedChecks.Location = New System.Drawing.Point(97, 71)
        Me.txtCashedChecks.Name = "txtCashedChecks"
        Me.txtCashedChecks.ReadOnly = True
        Me.txtCashedChecks.Size = New System.Drawing.Size(64, 20)
        Me.txtCashedChecks.TabIndex = 17
        Me.txtCashedChecks.Text = "1"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(6, 74)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(85, 13)
        Me.Label27.TabIndex = 16
        Me.Label27.Text = "Cashed Checks:"
        '
        'txtRemoveCash
        '
        Me.txtRemoveCash.BackColor = System.Drawing.SystemColors.Info
        Me.txtRemoveCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemoveCash.Location = New System.Drawing.Point(97, 45)
        Me.txtRemoveCash.Name = "txtRemoveCash"
        Me.txtRemoveCash.ReadOnly = True
        Me.txtRemoveCash.Size = New System.Drawing.Size(64, 20)
        Me.txtRemoveCash.TabIndex = 15
        Me.txtRemoveCash.Text = "1"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(8, 48)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(83, 13)
        Me.Label26.TabIndex = 14
        Me.Label26.Text = "Removed Cash:"
        '
        'txtAddCash
        '
        Me.txtAddCash.BackColor = System.Drawing.SystemColors.Info
        Me.txtAddCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddCash.Location = New System.Drawing.Point(97, 19)
        Me.txtAddCash.Name = "txtAddCash"
        Me.txtAddCash.ReadOnly = True
        Me.txtAddCash.Size = New System.Drawing.Size(64, 20)
        Me.txtAddCash.TabIndex = 13
        Me.txtAddCash.Text = "1"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(23, 22)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(68, 13)
        Me.Label25.TabIndex = 12
        Me.Label25.Text = "Added Cash:"
        '
        'txtVoidCount
        '
        Me.txtVoidCount.BackColor = System.Drawing.SystemColors.Info
        Me.txtVoidCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVoidCount.Location = New System.Drawing.Point(334, 19)
        Me.txtVoidCount.Name = "txtVoidCount"
        Me.txtVoidCount.ReadOnly = True
        Me.txtVoidCount.Size = New System.Drawing.Size(41, 20)
        Me.txtVoidCount.TabIndex = 9
        Me.txtVoidCount.Text = "1"
        '
        'txtRefundCount
        '
        Me.txtRefundCount.BackColor = System.Drawing.SystemColors.Info
        Me.txtRefundCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefundCount.Location = New System.Drawing.Point(150, 19)
        Me.txtRefundCount.Name = "txtRefundCount"
        Me.txtRefundCount.ReadOnly = True
        Me.txtRefundCount.Size = New System.Drawing.Size(41, 20)
        Me.txtRefundCount.TabIndex = 8
        Me.txtRefundCount.Text = "1"
        '
        'txtCreditCount
        '
        Me.txtCreditCount.BackColor = System.Drawing.SystemColors.Info
        Me.txtCreditCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreditCount.Location = New System.Drawing.Point(245, 19)
        Me.txtCreditCount.Name = "txtCreditCount"
        Me.txtCreditCount.ReadOnly = True
        Me.txtCreditCount.Size = New System.Drawing.Size(41, 20)
        Me.txtCreditCount.TabIndex = 7
        Me.txtCreditCount.Text = "1"
        '
        'txtSalesCount
        '
        Me.txtSalesCount.BackColor = System.Drawing.SystemColors.Info
        Me.txtSalesCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalesCount.Location = New System.Drawing.Point(47, 19)
        Me.txtSalesCount.Name = "txtSalesCount"
        Me.txtSalesCount.ReadOnly = True
        Me.txtSalesCount.Size = New System.Drawing.Size(41, 20)
        Me.txtSalesCount.TabIndex = 6
        Me.txtSalesCount.Text = "1"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(197, 22)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(42, 13)
        Me.Label23.TabIndex = 4
        Me.Label23.Text = "Credits:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(8, 22)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(36, 13)
        Me.Label22.TabIndex = 3
        Me.Label22.Text = "Sales:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(94, 22)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(50, 13)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Refunds:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(292, 22)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 13)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "Voids:"
        '
        'txtTotalCredit
        '
        Me.txtTotalCredit.DecimalPlaces = 2
        Me.txtTotalCredit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalCredit.Location = New System.Drawing.Point(79, 71)
        Me.txtTotalCredit.Name = "txtTotalCredit"
        Me.txtTotalCredit.Size = New System.Drawing.Size(100, 20)
        Me.txtTotalCredit.TabIndex = 42
        Me.txtTotalCredit.TabStop = False
        Me.txtTotalCredit.Text = "0.00"
        Me.txtTotalCredit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotal
        '
        Me.txtTotal.BackColor = System.Drawing.SystemColors.Info
        Me.txtTotal.DecimalPlaces = 2
        Me.txtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(79, 201)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(100, 20)
        Me.txtTotal.TabIndex = 40
        Me.txtTotal.TabStop = False
        Me.txtTotal.Text = "0.00"
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnNumPad
        '
        Me.btnNumPad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNumPad.Image = CType(resources.GetObject("btnNumPad.Image"), System.Drawing.Image)
        Me.btnNumPad.Location = New System.Drawing.Point(486, 457)
        Me.btnNumPad.Name = "btnNumPad"
        Me.btnNumPad.Size = New System.Drawing.Size(46, 46)
        Me.btnNumPad.TabIndex = 44
        Me.btnNumPad.UseVisualStyleBackColor = True
        '
        'txtSC
        '
        Me.txtSC.BackColor = System.Drawing.SystemColors.Info
        Me.txtSC.DecimalPlaces = 2
        Me.txtSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSC.Location = New System.Drawing.Point(79, 97)
        Me.txtSC.Name = "txtSC"
        Me.txtSC.ReadOnly = True
        Me.txtSC.Size = New System.Drawing.Size(100, 20)
        Me.txtSC.TabIndex = 46
        Me.txtSC.TabStop = False
        Me.txtSC.Text = "0.00"
        Me.txtSC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(8, 100)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(65, 13)
        Me.Label29.TabIndex = 45
        Me.Label29.Text = "Store Credit:"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNoSales
        '
        Me.txtNoSales.BackColor = System.Drawing.SystemColors.Info
        Me.txtNoSales.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNoSales.Location = New System.Drawing.Point(97, 97)
        Me.txtNoSales.Name = "txtNoSales"
        Me.txtNoSales.ReadOnly = True
        Me.txtNoSales.Size = New System.Drawing.Size(64, 20)
        Me.txtNoSales.TabIndex = 41
        Me.txtNoSales.Text = "1"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(38, 100)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(53, 13)
        Me.Label30.TabIndex = 40
        Me.Label30.Text = "No Sales:"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.txtAddCash)
        Me.GroupBox4.Controls.Add(Me.txtNoSales)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Controls.Add(Me.txtCashedChecks)
        Me.GroupBox4.Controls.Add(Me.txtRemoveCash)
        Me.GroupBox4.Controls.Add(Me.Label27)
        Me.GroupBox4.Location = New System.Drawing.Point(486, 77)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(208, 130)
        Me.GroupBox4.TabIndex = 47
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Cash Drawer Adjustments"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.txtSalesCount)
        Me.GroupBox5.Controls.Add(Me.txtCreditCount)
        Me.GroupBox5.Controls.Add(Me.txtRefundCount)
        Me.GroupBox5.Controls.Add(Me.txtVoidCount)
        Me.GroupBox5.Location = New System.Drawing.Point(272, 19)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(422, 48)
        Me.GroupBox5.TabIndex = 48
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Transaction Counts"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtTrade)
        Me.GroupBox6.Controls.Add(Me.Label32)
        Me.GroupBox6.Controls.Add(Me.txtGC)
        Me.GroupBox6.Controls.Add(Me.Label31)
        Me.GroupBox6.Controls.Add(Me.txtEBT)
        Me.GroupBox6.Controls.Add(Me.Label28)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.txtTotal)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.txtTotalCredit)
        Me.GroupBox6.Controls.Add(Me.txtTotalCashReceived)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.txtSC)
        Me.GroupBox6.Controls.Add(Me.txtTotalChecks)
        Me.GroupBox6.Controls.Add(Me.Label29)
        Me.GroupBox6.Location = New System.Drawing.Point(486, 217)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(10, 5, 10, 10)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(208, 231)
        Me.GroupBox6.TabIndex = 49
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Payment Totals"
        '
        'txtTrade
        '
        Me.txtTrade.BackColor = System.Drawing.SystemColors.Info
        Me.txtTrade.DecimalPlaces = 2
        Me.txtTrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTrade.Location = New System.Drawing.Point(79, 149)
        Me.txtTrade.Name = "txtTrade"
        Me.txtTrade.ReadOnly = True
        Me.txtTrade.Size = New System.Drawing.Size(100, 20)
        Me.txtTrade.TabIndex = 52
        Me.txtTrade.TabStop = False
        Me.txtTrade.Text = "0.00"
        Me.txtTrade.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(23, 152)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(50, 13)
        Me.Label32.TabIndex = 51
        Me.Label32.Text = "Trade In:"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGC
        '
        Me.txtGC.BackColor = System.Drawing.SystemColors.Info
        Me.txtGC.DecimalPlaces = 2
        Me.txtGC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGC.Location = New System.Drawing.Point(79, 123)
        Me.txtGC.Name = "txtGC"
        Me.txtGC.ReadOnly = True
        Me.txtGC.Size = New System.Drawing.Size(100, 20)
        Me.txtGC.TabIndex = 50
        Me.txtGC.TabStop = False
        Me.txtGC.Text = "0.00"
        Me.txtGC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtGC.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(22, 126)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(51, 13)
        Me.Label31.TabIndex = 49
        Me.Label31.Text = "Gift Card:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label31.Visible = False
        '
        'txtEBT
        '
        Me.txtEBT.BackColor = System.Drawing.SystemColors.Info
        Me.txtEBT.DecimalPlaces = 2
        Me.txtEBT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEBT.Location = New System.Drawing.Point(79, 175)
        Me.txtEBT.Name = "txtEBT"
        Me.txtEBT.ReadOnly = True
        Me.txtEBT.Size = New System.Drawing.Size(100, 20)
        Me.txtEBT.TabIndex = 48
        Me.txtEBT.TabStop = False
        Me.txtEBT.Text = "0.00"
        Me.txtEBT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(42, 178)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(31, 13)
        Me.Label28.TabIndex = 47
        Me.Label28.Text = "EBT:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CashDrawerRecon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(713, 522)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.btnNumPad)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CashDrawerRecon"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cash Drawer Reconciliation"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt100Total As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents txt50Total As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt20Total As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt10Total As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt5Total As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt1Total As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt050Total As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txt050Qty As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents txt1Qty As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents txt5Qty As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents txt10Qty As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents txt20Qty As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents txt50Qty As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents txt100Qty As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents txt025Qty As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents txt025Total As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txt010Qty As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents txt010Total As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txt005Qty As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents txt005Total As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txt001Qty As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents txt001Total As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTotalCash As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtTotalChecks As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lvwChecks As System.Windows.Forms.ListView
    Friend WithEvents btnAddCheck As System.Windows.Forms.Button
    Friend WithEvents txtCheckAmount As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtTotalCashReceived As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtTotalStartingCash As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtTotal As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtTotalCredit As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtVoidCount As System.Windows.Forms.TextBox
    Friend WithEvents txtRefundCount As System.Windows.Forms.TextBox
    Friend WithEvents txtCreditCount As System.Windows.Forms.TextBox
    Friend WithEvents txtSalesCount As System.Windows.Forms.TextBox
    Friend WithEvents txtOpened As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtOpenedBy As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtCashedChecks As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtRemoveCash As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtAddCash As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents btnNumPad As System.Windows.Forms.Button
    Friend WithEvents txtSC As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtNoSales As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txtEBT As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtTrade As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtGC As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label


End Class
End Namespace
