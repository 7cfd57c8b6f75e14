Partial Class TaxChallan
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Plain layout (the designer file holds only the declarations): every declared control is created
    'and named; tool items go on the form's strip, pages on its page view, the other controls in rows.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TextBox77 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox78 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox79 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox80 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox81 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox83 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox84 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox86 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox87 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox88 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox89 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox90 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox91 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox92 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox93 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox94 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox95 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox96 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox97 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox98 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox99 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox100 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox101 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox102 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox103 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox104 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox105 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox47 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox56 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox82 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox85 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox106 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox107 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox108 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox109 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox110 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox111 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox112 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox113 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox114 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox115 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox116 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox117 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox118 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox119 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox120 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox121 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox122 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox123 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox124 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox125 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox126 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox127 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox128 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox129 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox130 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox131 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox132 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox133 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox134 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox135 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox136 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox137 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox138 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox139 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox140 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox141 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox142 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox143 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox144 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox145 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox146 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox147 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox148 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox149 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox150 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox151 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox152 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox153 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox154 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox155 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox156 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox157 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox158 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox159 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox160 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox161 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox162 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox163 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox164 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox165 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox166 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox167 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label10 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox168 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox169 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox170 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox171 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox172 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox173 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox174 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox175 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox176 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label11 = New Telerik.WinControls.UI.RadLabel()
        Me.Label12 = New Telerik.WinControls.UI.RadLabel()
        Me.Label13 = New Telerik.WinControls.UI.RadLabel()
        Me.Label14 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox177 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox178 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox179 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox180 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox181 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label15 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox182 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox183 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox184 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox185 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox186 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox187 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label17 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox188 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox189 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox190 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox191 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox192 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox193 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox194 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox195 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox196 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox197 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox198 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox199 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox200 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox201 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox202 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox203 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox204 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox205 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox206 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox207 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox208 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox209 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox210 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox211 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox212 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox213 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox214 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox215 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox216 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox217 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox228 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox229 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox230 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox231 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox232 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox233 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox234 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox235 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox236 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox237 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox238 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox239 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox240 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox241 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox242 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox243 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox244 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox245 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox246 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox247 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox248 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox249 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox250 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox251 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox252 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox253 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox254 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox255 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox256 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox257 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label18 = New Telerik.WinControls.UI.RadLabel()
        Me.Label19 = New Telerik.WinControls.UI.RadLabel()
        Me.Label20 = New Telerik.WinControls.UI.RadLabel()
        Me.Label22 = New Telerik.WinControls.UI.RadLabel()
        Me.Label23 = New Telerik.WinControls.UI.RadLabel()
        Me.Label24 = New Telerik.WinControls.UI.RadLabel()
        Me.Label25 = New Telerik.WinControls.UI.RadLabel()
        Me.Label21 = New Telerik.WinControls.UI.RadLabel()
        Me.Label27 = New Telerik.WinControls.UI.RadLabel()
        Me.Label28 = New Telerik.WinControls.UI.RadLabel()
        Me.Label26 = New Telerik.WinControls.UI.RadLabel()
        Me.Label30 = New Telerik.WinControls.UI.RadLabel()
        Me.Label29 = New Telerik.WinControls.UI.RadLabel()
        Me.Label31 = New Telerik.WinControls.UI.RadLabel()
        Me.Label32 = New Telerik.WinControls.UI.RadLabel()
        Me.Label33 = New Telerik.WinControls.UI.RadLabel()
        Me.Label34 = New Telerik.WinControls.UI.RadLabel()
        Me.Label35 = New Telerik.WinControls.UI.RadLabel()
        Me.Label36 = New Telerik.WinControls.UI.RadLabel()
        Me.Label37 = New Telerik.WinControls.UI.RadLabel()
        Me.ToolStripButton1 = New ToolStripButton()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.t1 = New Telerik.WinControls.UI.RadTextBox()
        Me.t2 = New Telerik.WinControls.UI.RadTextBox()
        Me.t5 = New Telerik.WinControls.UI.RadTextBox()
        Me.t4 = New Telerik.WinControls.UI.RadTextBox()
        Me.t3 = New Telerik.WinControls.UI.RadTextBox()
        Me.t8 = New Telerik.WinControls.UI.RadTextBox()
        Me.t9 = New Telerik.WinControls.UI.RadTextBox()
        Me.t7 = New Telerik.WinControls.UI.RadTextBox()
        Me.t6 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.t18 = New Telerik.WinControls.UI.RadTextBox()
        Me.t19 = New Telerik.WinControls.UI.RadTextBox()
        Me.t17 = New Telerik.WinControls.UI.RadTextBox()
        Me.t16 = New Telerik.WinControls.UI.RadTextBox()
        Me.t13 = New Telerik.WinControls.UI.RadTextBox()
        Me.t14 = New Telerik.WinControls.UI.RadTextBox()
        Me.t15 = New Telerik.WinControls.UI.RadTextBox()
        Me.t12 = New Telerik.WinControls.UI.RadTextBox()
        Me.t11 = New Telerik.WinControls.UI.RadTextBox()
        Me.t27 = New Telerik.WinControls.UI.RadTextBox()
        Me.t28 = New Telerik.WinControls.UI.RadTextBox()
        Me.t26 = New Telerik.WinControls.UI.RadTextBox()
        Me.t25 = New Telerik.WinControls.UI.RadTextBox()
        Me.t22 = New Telerik.WinControls.UI.RadTextBox()
        Me.t23 = New Telerik.WinControls.UI.RadTextBox()
        Me.t24 = New Telerik.WinControls.UI.RadTextBox()
        Me.t21 = New Telerik.WinControls.UI.RadTextBox()
        Me.t20 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox28 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox29 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox30 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox31 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox32 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox33 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox34 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox35 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox36 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox37 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox38 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox39 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox40 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox41 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox42 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox43 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox44 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox45 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox46 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox48 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox49 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox50 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox51 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox52 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox53 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox54 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox55 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox57 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox58 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox59 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox60 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox61 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox62 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox63 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox64 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox65 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox66 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox67 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox68 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox69 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox70 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox71 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox72 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox73 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox74 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox75 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox76 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox285 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox286 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox287 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox288 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox289 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox290 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtcompanies = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsBtnEFiling = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton3 = New Telerik.WinControls.UI.CommandBarButton()
        Me.rb4 = New RadioButton()
        Me.rb3 = New RadioButton()
        Me.Label38 = New Telerik.WinControls.UI.RadLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label39 = New Telerik.WinControls.UI.RadLabel()
        Me.Label40 = New Telerik.WinControls.UI.RadLabel()
        Me.Label41 = New Telerik.WinControls.UI.RadLabel()
        Me.Label42 = New Telerik.WinControls.UI.RadLabel()
        Me.Label43 = New Telerik.WinControls.UI.RadLabel()
        Me.Label44 = New Telerik.WinControls.UI.RadLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.t10 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox1 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox2 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox3 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox4 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox5 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox6 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox7 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox8 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox9 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox10 = New Telerik.WinControls.UI.RadTextBox()
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.rb2 = New System.Windows.Forms.RadioButton()
        Me.rb1 = New System.Windows.Forms.RadioButton()
        Me.TextBox11 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox12 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox13 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox14 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox15 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox16 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox17 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox18 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox19 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox20 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox21 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox22 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox23 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox24 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox25 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox26 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox27 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox218 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox219 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox220 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox221 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox222 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox223 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox224 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox225 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox226 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox227 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox258 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox259 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox260 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox261 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox262 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox263 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox264 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox265 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox266 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox267 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox268 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox269 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox270 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox271 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox272 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox273 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox274 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox275 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox276 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox277 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox278 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox279 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox280 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox281 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox282 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox283 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox284 = New Telerik.WinControls.UI.RadTextBox()
        Me.SuspendLayout()
        Me.TextBox77.Name = "TextBox77"
        Me.TextBox78.Name = "TextBox78"
        Me.TextBox79.Name = "TextBox79"
        Me.TextBox80.Name = "TextBox80"
        Me.TextBox81.Name = "TextBox81"
        Me.Label6.Name = "Label6"
        Me.TextBox83.Name = "TextBox83"
        Me.TextBox84.Name = "TextBox84"
        Me.TextBox86.Name = "TextBox86"
        Me.TextBox87.Name = "TextBox87"
        Me.TextBox88.Name = "TextBox88"
        Me.TextBox89.Name = "TextBox89"
        Me.TextBox90.Name = "TextBox90"
        Me.TextBox91.Name = "TextBox91"
        Me.TextBox92.Name = "TextBox92"
        Me.TextBox93.Name = "TextBox93"
        Me.TextBox94.Name = "TextBox94"
        Me.TextBox95.Name = "TextBox95"
        Me.TextBox96.Name = "TextBox96"
        Me.TextBox97.Name = "TextBox97"
        Me.TextBox98.Name = "TextBox98"
        Me.TextBox99.Name = "TextBox99"
        Me.TextBox100.Name = "TextBox100"
        Me.TextBox101.Name = "TextBox101"
        Me.TextBox102.Name = "TextBox102"
        Me.TextBox103.Name = "TextBox103"
        Me.TextBox104.Name = "TextBox104"
        Me.TextBox105.Name = "TextBox105"
        Me.Label7.Name = "Label7"
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox56.Name = "TextBox56"
        Me.TextBox82.Name = "TextBox82"
        Me.TextBox85.Name = "TextBox85"
        Me.TextBox106.Name = "TextBox106"
        Me.TextBox107.Name = "TextBox107"
        Me.TextBox108.Name = "TextBox108"
        Me.TextBox109.Name = "TextBox109"
        Me.TextBox110.Name = "TextBox110"
        Me.TextBox111.Name = "TextBox111"
        Me.TextBox112.Name = "TextBox112"
        Me.TextBox113.Name = "TextBox113"
        Me.TextBox114.Name = "TextBox114"
        Me.TextBox115.Name = "TextBox115"
        Me.TextBox116.Name = "TextBox116"
        Me.TextBox117.Name = "TextBox117"
        Me.TextBox118.Name = "TextBox118"
        Me.TextBox119.Name = "TextBox119"
        Me.TextBox120.Name = "TextBox120"
        Me.TextBox121.Name = "TextBox121"
        Me.TextBox122.Name = "TextBox122"
        Me.TextBox123.Name = "TextBox123"
        Me.TextBox124.Name = "TextBox124"
        Me.TextBox125.Name = "TextBox125"
        Me.TextBox126.Name = "TextBox126"
        Me.TextBox127.Name = "TextBox127"
        Me.TextBox128.Name = "TextBox128"
        Me.TextBox129.Name = "TextBox129"
        Me.TextBox130.Name = "TextBox130"
        Me.TextBox131.Name = "TextBox131"
        Me.TextBox132.Name = "TextBox132"
        Me.TextBox133.Name = "TextBox133"
        Me.TextBox134.Name = "TextBox134"
        Me.TextBox135.Name = "TextBox135"
        Me.TextBox136.Name = "TextBox136"
        Me.TextBox137.Name = "TextBox137"
        Me.TextBox138.Name = "TextBox138"
        Me.TextBox139.Name = "TextBox139"
        Me.TextBox140.Name = "TextBox140"
        Me.TextBox141.Name = "TextBox141"
        Me.TextBox142.Name = "TextBox142"
        Me.TextBox143.Name = "TextBox143"
        Me.TextBox144.Name = "TextBox144"
        Me.TextBox145.Name = "TextBox145"
        Me.Label8.Name = "Label8"
        Me.Label9.Name = "Label9"
        Me.TextBox146.Name = "TextBox146"
        Me.TextBox147.Name = "TextBox147"
        Me.TextBox148.Name = "TextBox148"
        Me.TextBox149.Name = "TextBox149"
        Me.TextBox150.Name = "TextBox150"
        Me.TextBox151.Name = "TextBox151"
        Me.TextBox152.Name = "TextBox152"
        Me.TextBox153.Name = "TextBox153"
        Me.TextBox154.Name = "TextBox154"
        Me.TextBox155.Name = "TextBox155"
        Me.TextBox156.Name = "TextBox156"
        Me.TextBox157.Name = "TextBox157"
        Me.TextBox158.Name = "TextBox158"
        Me.TextBox159.Name = "TextBox159"
        Me.TextBox160.Name = "TextBox160"
        Me.TextBox161.Name = "TextBox161"
        Me.TextBox162.Name = "TextBox162"
        Me.TextBox163.Name = "TextBox163"
        Me.TextBox164.Name = "TextBox164"
        Me.TextBox165.Name = "TextBox165"
        Me.TextBox166.Name = "TextBox166"
        Me.TextBox167.Name = "TextBox167"
        Me.Label10.Name = "Label10"
        Me.TextBox168.Name = "TextBox168"
        Me.TextBox169.Name = "TextBox169"
        Me.TextBox170.Name = "TextBox170"
        Me.TextBox171.Name = "TextBox171"
        Me.TextBox172.Name = "TextBox172"
        Me.TextBox173.Name = "TextBox173"
        Me.TextBox174.Name = "TextBox174"
        Me.TextBox175.Name = "TextBox175"
        Me.TextBox176.Name = "TextBox176"
        Me.Label11.Name = "Label11"
        Me.Label12.Name = "Label12"
        Me.Label13.Name = "Label13"
        Me.Label14.Name = "Label14"
        Me.TextBox177.Name = "TextBox177"
        Me.TextBox178.Name = "TextBox178"
        Me.TextBox179.Name = "TextBox179"
        Me.TextBox180.Name = "TextBox180"
        Me.TextBox181.Name = "TextBox181"
        Me.Label15.Name = "Label15"
        Me.TextBox182.Name = "TextBox182"
        Me.TextBox183.Name = "TextBox183"
        Me.TextBox184.Name = "TextBox184"
        Me.TextBox185.Name = "TextBox185"
        Me.TextBox186.Name = "TextBox186"
        Me.TextBox187.Name = "TextBox187"
        Me.Label17.Name = "Label17"
        Me.TextBox188.Name = "TextBox188"
        Me.TextBox189.Name = "TextBox189"
        Me.TextBox190.Name = "TextBox190"
        Me.TextBox191.Name = "TextBox191"
        Me.TextBox192.Name = "TextBox192"
        Me.TextBox193.Name = "TextBox193"
        Me.TextBox194.Name = "TextBox194"
        Me.TextBox195.Name = "TextBox195"
        Me.TextBox196.Name = "TextBox196"
        Me.TextBox197.Name = "TextBox197"
        Me.TextBox198.Name = "TextBox198"
        Me.TextBox199.Name = "TextBox199"
        Me.TextBox200.Name = "TextBox200"
        Me.TextBox201.Name = "TextBox201"
        Me.TextBox202.Name = "TextBox202"
        Me.TextBox203.Name = "TextBox203"
        Me.TextBox204.Name = "TextBox204"
        Me.TextBox205.Name = "TextBox205"
        Me.TextBox206.Name = "TextBox206"
        Me.TextBox207.Name = "TextBox207"
        Me.TextBox208.Name = "TextBox208"
        Me.TextBox209.Name = "TextBox209"
        Me.TextBox210.Name = "TextBox210"
        Me.TextBox211.Name = "TextBox211"
        Me.TextBox212.Name = "TextBox212"
        Me.TextBox213.Name = "TextBox213"
        Me.TextBox214.Name = "TextBox214"
        Me.TextBox215.Name = "TextBox215"
        Me.TextBox216.Name = "TextBox216"
        Me.TextBox217.Name = "TextBox217"
        Me.TextBox228.Name = "TextBox228"
        Me.TextBox229.Name = "TextBox229"
        Me.TextBox230.Name = "TextBox230"
        Me.TextBox231.Name = "TextBox231"
        Me.TextBox232.Name = "TextBox232"
        Me.TextBox233.Name = "TextBox233"
        Me.TextBox234.Name = "TextBox234"
        Me.TextBox235.Name = "TextBox235"
        Me.TextBox236.Name = "TextBox236"
        Me.TextBox237.Name = "TextBox237"
        Me.TextBox238.Name = "TextBox238"
        Me.TextBox239.Name = "TextBox239"
        Me.TextBox240.Name = "TextBox240"
        Me.TextBox241.Name = "TextBox241"
        Me.TextBox242.Name = "TextBox242"
        Me.TextBox243.Name = "TextBox243"
        Me.TextBox244.Name = "TextBox244"
        Me.TextBox245.Name = "TextBox245"
        Me.TextBox246.Name = "TextBox246"
        Me.TextBox247.Name = "TextBox247"
        Me.TextBox248.Name = "TextBox248"
        Me.TextBox249.Name = "TextBox249"
        Me.TextBox250.Name = "TextBox250"
        Me.TextBox251.Name = "TextBox251"
        Me.TextBox252.Name = "TextBox252"
        Me.TextBox253.Name = "TextBox253"
        Me.TextBox254.Name = "TextBox254"
        Me.TextBox255.Name = "TextBox255"
        Me.TextBox256.Name = "TextBox256"
        Me.TextBox257.Name = "TextBox257"
        Me.Label18.Name = "Label18"
        Me.Label19.Name = "Label19"
        Me.Label20.Name = "Label20"
        Me.Label22.Name = "Label22"
        Me.Label23.Name = "Label23"
        Me.Label24.Name = "Label24"
        Me.Label25.Name = "Label25"
        Me.Label21.Name = "Label21"
        Me.Label27.Name = "Label27"
        Me.Label28.Name = "Label28"
        Me.Label26.Name = "Label26"
        Me.Label30.Name = "Label30"
        Me.Label29.Name = "Label29"
        Me.Label31.Name = "Label31"
        Me.Label32.Name = "Label32"
        Me.Label33.Name = "Label33"
        Me.Label34.Name = "Label34"
        Me.Label35.Name = "Label35"
        Me.Label36.Name = "Label36"
        Me.Label37.Name = "Label37"
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.Label1.Name = "Label1"
        Me.Label2.Name = "Label2"
        Me.t1.Name = "t1"
        Me.t2.Name = "t2"
        Me.t5.Name = "t5"
        Me.t4.Name = "t4"
        Me.t3.Name = "t3"
        Me.t8.Name = "t8"
        Me.t9.Name = "t9"
        Me.t7.Name = "t7"
        Me.t6.Name = "t6"
        Me.Label3.Name = "Label3"
        Me.Label4.Name = "Label4"
        Me.t18.Name = "t18"
        Me.t19.Name = "t19"
        Me.t17.Name = "t17"
        Me.t16.Name = "t16"
        Me.t13.Name = "t13"
        Me.t14.Name = "t14"
        Me.t15.Name = "t15"
        Me.t12.Name = "t12"
        Me.t11.Name = "t11"
        Me.t27.Name = "t27"
        Me.t28.Name = "t28"
        Me.t26.Name = "t26"
        Me.t25.Name = "t25"
        Me.t22.Name = "t22"
        Me.t23.Name = "t23"
        Me.t24.Name = "t24"
        Me.t21.Name = "t21"
        Me.t20.Name = "t20"
        Me.Label5.Name = "Label5"
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox55.Name = "TextBox55"
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox58.Name = "TextBox58"
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox60.Name = "TextBox60"
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox69.Name = "TextBox69"
        Me.TextBox70.Name = "TextBox70"
        Me.TextBox71.Name = "TextBox71"
        Me.TextBox72.Name = "TextBox72"
        Me.TextBox73.Name = "TextBox73"
        Me.TextBox74.Name = "TextBox74"
        Me.TextBox75.Name = "TextBox75"
        Me.TextBox76.Name = "TextBox76"
        Me.TextBox285.Name = "TextBox285"
        Me.TextBox286.Name = "TextBox286"
        Me.TextBox287.Name = "TextBox287"
        Me.TextBox288.Name = "TextBox288"
        Me.TextBox289.Name = "TextBox289"
        Me.TextBox290.Name = "TextBox290"
        Me.txtcompanies.Name = "txtcompanies"
        Me.txtcompanies.Items.Add("COMPANIES")
        Me.txtcompanies.Items.Add("NON-COMPANIES")
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.TlsBtnEFiling.Name = "TlsBtnEFiling"
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.rb4.Name = "rb4"
        Me.rb3.Name = "rb3"
        Me.Label38.Name = "Label38"
        Me.Panel1.Name = "Panel1"
        Me.Label39.Name = "Label39"
        Me.Label40.Name = "Label40"
        Me.Label41.Name = "Label41"
        Me.Label42.Name = "Label42"
        Me.Label43.Name = "Label43"
        Me.Label44.Name = "Label44"
        Me.Panel2.Name = "Panel2"
        Me.Panel3.Name = "Panel3"
        Me.Panel4.Name = "Panel4"
        Me.t10.Name = "t10"
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox10.Name = "TextBox10"
        Me.GroupBox1.Name = "GroupBox1"
        Me.rb2.Name = "rb2"
        Me.rb1.Name = "rb1"
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox218.Name = "TextBox218"
        Me.TextBox219.Name = "TextBox219"
        Me.TextBox220.Name = "TextBox220"
        Me.TextBox221.Name = "TextBox221"
        Me.TextBox222.Name = "TextBox222"
        Me.TextBox223.Name = "TextBox223"
        Me.TextBox224.Name = "TextBox224"
        Me.TextBox225.Name = "TextBox225"
        Me.TextBox226.Name = "TextBox226"
        Me.TextBox227.Name = "TextBox227"
        Me.TextBox258.Name = "TextBox258"
        Me.TextBox259.Name = "TextBox259"
        Me.TextBox260.Name = "TextBox260"
        Me.TextBox261.Name = "TextBox261"
        Me.TextBox262.Name = "TextBox262"
        Me.TextBox263.Name = "TextBox263"
        Me.TextBox264.Name = "TextBox264"
        Me.TextBox265.Name = "TextBox265"
        Me.TextBox266.Name = "TextBox266"
        Me.TextBox267.Name = "TextBox267"
        Me.TextBox268.Name = "TextBox268"
        Me.TextBox269.Name = "TextBox269"
        Me.TextBox270.Name = "TextBox270"
        Me.TextBox271.Name = "TextBox271"
        Me.TextBox272.Name = "TextBox272"
        Me.TextBox273.Name = "TextBox273"
        Me.TextBox274.Name = "TextBox274"
        Me.TextBox275.Name = "TextBox275"
        Me.TextBox276.Name = "TextBox276"
        Me.TextBox277.Name = "TextBox277"
        Me.TextBox278.Name = "TextBox278"
        Me.TextBox279.Name = "TextBox279"
        Me.TextBox280.Name = "TextBox280"
        Me.TextBox281.Name = "TextBox281"
        Me.TextBox282.Name = "TextBox282"
        Me.TextBox283.Name = "TextBox283"
        Me.TextBox284.Name = "TextBox284"
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.ToolStripButton1.Text = "Tool Strip Button1"
        ' no code gives this button anything to do
        Me.ToolStripButton1.Visible = False
        Me.ToolStripButton2.Text = "Print"
        Me.TlsBtnEFiling.Text = "e-Pay Tax"
        Me.ToolStripButton3.Text = "Close"
        Me.CommandBarStripElement1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.TlsBtnEFiling, Me.ToolStripButton3})
        Dim pnlBody As New System.Windows.Forms.Panel() With {.Dock = System.Windows.Forms.DockStyle.Fill, .AutoScroll = True}
        Me.TextBox77.SetBounds(10, 10, 240, 24)
        Me.TextBox78.SetBounds(260, 10, 240, 24)
        Me.TextBox79.SetBounds(510, 10, 240, 24)
        Me.TextBox80.SetBounds(760, 10, 240, 24)
        Me.TextBox81.SetBounds(10, 40, 240, 24)
        Me.Label6.SetBounds(260, 40, 240, 24)
        ' the program writes nothing here and no field of the form goes with it
        Me.Label6.Text = ""
        Me.TextBox83.SetBounds(510, 40, 240, 24)
        Me.TextBox84.SetBounds(760, 40, 240, 24)
        Me.TextBox86.SetBounds(10, 70, 240, 24)
        Me.TextBox87.SetBounds(260, 70, 240, 24)
        Me.TextBox88.SetBounds(510, 70, 240, 24)
        Me.TextBox89.SetBounds(760, 70, 240, 24)
        Me.TextBox90.SetBounds(10, 100, 240, 24)
        Me.TextBox91.SetBounds(260, 100, 240, 24)
        Me.TextBox92.SetBounds(510, 100, 240, 24)
        Me.TextBox93.SetBounds(760, 100, 240, 24)
        Me.TextBox94.SetBounds(10, 130, 240, 24)
        Me.TextBox95.SetBounds(260, 130, 240, 24)
        Me.TextBox96.SetBounds(510, 130, 240, 24)
        Me.TextBox97.SetBounds(760, 130, 240, 24)
        Me.TextBox98.SetBounds(10, 160, 240, 24)
        Me.TextBox99.SetBounds(260, 160, 240, 24)
        Me.TextBox100.SetBounds(510, 160, 240, 24)
        Me.TextBox101.SetBounds(760, 160, 240, 24)
        Me.TextBox102.SetBounds(10, 190, 240, 24)
        Me.TextBox103.SetBounds(260, 190, 240, 24)
        Me.TextBox104.SetBounds(510, 190, 240, 24)
        Me.TextBox105.SetBounds(760, 190, 240, 24)
        Me.Label7.SetBounds(10, 220, 240, 24)
        Me.Label7.Text = ""
        Me.TextBox47.SetBounds(260, 220, 240, 24)
        Me.TextBox56.SetBounds(510, 220, 240, 24)
        Me.TextBox82.SetBounds(760, 220, 240, 24)
        Me.TextBox85.SetBounds(10, 250, 240, 24)
        Me.TextBox106.SetBounds(260, 250, 240, 24)
        Me.TextBox107.SetBounds(510, 250, 240, 24)
        Me.TextBox108.SetBounds(760, 250, 240, 24)
        Me.TextBox109.SetBounds(10, 280, 240, 24)
        Me.TextBox110.SetBounds(260, 280, 240, 24)
        Me.TextBox111.SetBounds(510, 280, 240, 24)
        Me.TextBox112.SetBounds(760, 280, 240, 24)
        Me.TextBox113.SetBounds(10, 310, 240, 24)
        Me.TextBox114.SetBounds(260, 310, 240, 24)
        Me.TextBox115.SetBounds(510, 310, 240, 24)
        Me.TextBox116.SetBounds(760, 310, 240, 24)
        Me.TextBox117.SetBounds(10, 340, 240, 24)
        Me.TextBox118.SetBounds(260, 340, 240, 24)
        Me.TextBox119.SetBounds(510, 340, 240, 24)
        Me.TextBox120.SetBounds(760, 340, 240, 24)
        Me.TextBox121.SetBounds(10, 370, 240, 24)
        Me.TextBox122.SetBounds(260, 370, 240, 24)
        Me.TextBox123.SetBounds(510, 370, 240, 24)
        Me.TextBox124.SetBounds(760, 370, 240, 24)
        Me.TextBox125.SetBounds(10, 400, 240, 24)
        Me.TextBox126.SetBounds(260, 400, 240, 24)
        Me.TextBox127.SetBounds(510, 400, 240, 24)
        Me.TextBox128.SetBounds(760, 400, 240, 24)
        Me.TextBox129.SetBounds(10, 430, 240, 24)
        Me.TextBox130.SetBounds(260, 430, 240, 24)
        Me.TextBox131.SetBounds(510, 430, 240, 24)
        Me.TextBox132.SetBounds(760, 430, 240, 24)
        Me.TextBox133.SetBounds(10, 460, 240, 24)
        Me.TextBox134.SetBounds(260, 460, 240, 24)
        Me.TextBox135.SetBounds(510, 460, 240, 24)
        Me.TextBox136.SetBounds(760, 460, 240, 24)
        Me.TextBox137.SetBounds(10, 490, 240, 24)
        Me.TextBox138.SetBounds(260, 490, 240, 24)
        Me.TextBox139.SetBounds(510, 490, 240, 24)
        Me.TextBox140.SetBounds(760, 490, 240, 24)
        Me.TextBox141.SetBounds(10, 520, 240, 24)
        Me.TextBox142.SetBounds(260, 520, 240, 24)
        Me.TextBox143.SetBounds(510, 520, 240, 24)
        Me.TextBox144.SetBounds(760, 520, 240, 24)
        Me.TextBox145.SetBounds(10, 550, 240, 24)
        Me.Label8.SetBounds(260, 550, 240, 24)
        Me.Label8.Text = ""
        Me.Label9.SetBounds(510, 550, 240, 24)
        Me.Label9.Text = ""
        Me.TextBox146.SetBounds(760, 550, 240, 24)
        Me.TextBox147.SetBounds(10, 580, 240, 24)
        Me.TextBox148.SetBounds(260, 580, 240, 24)
        Me.TextBox149.SetBounds(510, 580, 240, 24)
        Me.TextBox150.SetBounds(760, 580, 240, 24)
        Me.TextBox151.SetBounds(10, 610, 240, 24)
        Me.TextBox152.SetBounds(260, 610, 240, 24)
        Me.TextBox153.SetBounds(510, 610, 240, 24)
        Me.TextBox154.SetBounds(760, 610, 240, 24)
        Me.TextBox155.SetBounds(10, 640, 240, 24)
        Me.TextBox156.SetBounds(260, 640, 240, 24)
        Me.TextBox157.SetBounds(510, 640, 240, 24)
        Me.TextBox158.SetBounds(760, 640, 240, 24)
        Me.TextBox159.SetBounds(10, 670, 240, 24)
        Me.TextBox160.SetBounds(260, 670, 240, 24)
        Me.TextBox161.SetBounds(510, 670, 240, 24)
        Me.TextBox162.SetBounds(760, 670, 240, 24)
        Me.TextBox163.SetBounds(10, 700, 240, 24)
        Me.TextBox164.SetBounds(260, 700, 240, 24)
        Me.TextBox165.SetBounds(510, 700, 240, 24)
        Me.TextBox166.SetBounds(760, 700, 240, 24)
        Me.TextBox167.SetBounds(10, 730, 240, 24)
        Me.Label10.SetBounds(260, 730, 240, 24)
        Me.Label10.Text = "Label10"
        Me.TextBox168.SetBounds(510, 730, 240, 24)
        Me.TextBox169.SetBounds(760, 730, 240, 24)
        Me.TextBox170.SetBounds(10, 760, 240, 24)
        Me.TextBox171.SetBounds(260, 760, 240, 24)
        Me.TextBox172.SetBounds(510, 760, 240, 24)
        Me.TextBox173.SetBounds(760, 760, 240, 24)
        Me.TextBox174.SetBounds(10, 790, 240, 24)
        Me.TextBox175.SetBounds(260, 790, 240, 24)
        Me.TextBox176.SetBounds(510, 790, 240, 24)
        Me.Label11.SetBounds(760, 790, 240, 24)
        Me.Label11.Text = "Label11"
        Me.Label12.SetBounds(10, 820, 240, 24)
        Me.Label12.Text = "Label12"
        Me.Label13.SetBounds(260, 820, 240, 24)
        Me.Label13.Text = "Label13"
        Me.Label14.SetBounds(510, 820, 240, 24)
        Me.Label14.Text = "Label14"
        Me.TextBox177.SetBounds(760, 820, 240, 24)
        Me.TextBox178.SetBounds(10, 850, 240, 24)
        Me.TextBox179.SetBounds(260, 850, 240, 24)
        Me.TextBox180.SetBounds(510, 850, 240, 24)
        Me.TextBox181.SetBounds(760, 850, 240, 24)
        Me.Label15.SetBounds(10, 880, 240, 24)
        Me.Label15.Text = "Label15"
        Me.TextBox182.SetBounds(260, 880, 240, 24)
        Me.TextBox183.SetBounds(510, 880, 240, 24)
        Me.TextBox184.SetBounds(760, 880, 240, 24)
        Me.TextBox185.SetBounds(10, 910, 240, 24)
        Me.TextBox186.SetBounds(260, 910, 240, 24)
        Me.TextBox187.SetBounds(510, 910, 240, 24)
        Me.Label17.SetBounds(760, 910, 240, 24)
        Me.Label17.Text = "Label17"
        Me.TextBox188.SetBounds(10, 940, 240, 24)
        Me.TextBox189.SetBounds(260, 940, 240, 24)
        Me.TextBox190.SetBounds(510, 940, 240, 24)
        Me.TextBox191.SetBounds(760, 940, 240, 24)
        Me.TextBox192.SetBounds(10, 970, 240, 24)
        Me.TextBox193.SetBounds(260, 970, 240, 24)
        Me.TextBox194.SetBounds(510, 970, 240, 24)
        Me.TextBox195.SetBounds(760, 970, 240, 24)
        Me.TextBox196.SetBounds(10, 1000, 240, 24)
        Me.TextBox197.SetBounds(260, 1000, 240, 24)
        Me.TextBox198.SetBounds(510, 1000, 240, 24)
        Me.TextBox199.SetBounds(760, 1000, 240, 24)
        Me.TextBox200.SetBounds(10, 1030, 240, 24)
        Me.TextBox201.SetBounds(260, 1030, 240, 24)
        Me.TextBox202.SetBounds(510, 1030, 240, 24)
        Me.TextBox203.SetBounds(760, 1030, 240, 24)
        Me.TextBox204.SetBounds(10, 1060, 240, 24)
        Me.TextBox205.SetBounds(260, 1060, 240, 24)
        Me.TextBox206.SetBounds(510, 1060, 240, 24)
        Me.TextBox207.SetBounds(760, 1060, 240, 24)
        Me.TextBox208.SetBounds(10, 1090, 240, 24)
        Me.TextBox209.SetBounds(260, 1090, 240, 24)
        Me.TextBox210.SetBounds(510, 1090, 240, 24)
        Me.TextBox211.SetBounds(760, 1090, 240, 24)
        Me.TextBox212.SetBounds(10, 1120, 240, 24)
        Me.TextBox213.SetBounds(260, 1120, 240, 24)
        Me.TextBox214.SetBounds(510, 1120, 240, 24)
        Me.TextBox215.SetBounds(760, 1120, 240, 24)
        Me.TextBox216.SetBounds(10, 1150, 240, 24)
        Me.TextBox217.SetBounds(260, 1150, 240, 24)
        Me.TextBox228.SetBounds(510, 1150, 240, 24)
        Me.TextBox229.SetBounds(760, 1150, 240, 24)
        Me.TextBox230.SetBounds(10, 1180, 240, 24)
        Me.TextBox231.SetBounds(260, 1180, 240, 24)
        Me.TextBox232.SetBounds(510, 1180, 240, 24)
        Me.TextBox233.SetBounds(760, 1180, 240, 24)
        Me.TextBox234.SetBounds(10, 1210, 240, 24)
        Me.TextBox235.SetBounds(260, 1210, 240, 24)
        Me.TextBox236.SetBounds(510, 1210, 240, 24)
        Me.TextBox237.SetBounds(760, 1210, 240, 24)
        Me.TextBox238.SetBounds(10, 1240, 240, 24)
        Me.TextBox239.SetBounds(260, 1240, 240, 24)
        Me.TextBox240.SetBounds(510, 1240, 240, 24)
        Me.TextBox241.SetBounds(760, 1240, 240, 24)
        Me.TextBox242.SetBounds(10, 1270, 240, 24)
        Me.TextBox243.SetBounds(260, 1270, 240, 24)
        Me.TextBox244.SetBounds(510, 1270, 240, 24)
        Me.TextBox245.SetBounds(760, 1270, 240, 24)
        Me.TextBox246.SetBounds(10, 1300, 240, 24)
        Me.TextBox247.SetBounds(260, 1300, 240, 24)
        Me.TextBox248.SetBounds(510, 1300, 240, 24)
        Me.TextBox249.SetBounds(760, 1300, 240, 24)
        Me.TextBox250.SetBounds(10, 1330, 240, 24)
        Me.TextBox251.SetBounds(260, 1330, 240, 24)
        Me.TextBox252.SetBounds(510, 1330, 240, 24)
        Me.TextBox253.SetBounds(760, 1330, 240, 24)
        Me.TextBox254.SetBounds(10, 1360, 240, 24)
        Me.TextBox255.SetBounds(260, 1360, 240, 24)
        Me.TextBox256.SetBounds(510, 1360, 240, 24)
        Me.TextBox257.SetBounds(760, 1360, 240, 24)
        Me.Label18.SetBounds(10, 1390, 240, 24)
        Me.Label18.Text = "Label18"
        Me.Label19.SetBounds(260, 1390, 240, 24)
        Me.Label19.Text = "Label19"
        Me.Label20.SetBounds(510, 1390, 240, 24)
        Me.Label20.Text = "Label20"
        Me.Label22.SetBounds(760, 1390, 240, 24)
        Me.Label22.Text = "Label22"
        Me.Label23.SetBounds(10, 1420, 240, 24)
        Me.Label23.Text = "Label23"
        Me.Label24.SetBounds(260, 1420, 240, 24)
        Me.Label24.Text = "Label24"
        Me.Label25.SetBounds(510, 1420, 240, 24)
        Me.Label25.Text = "Label25"
        Me.Label21.SetBounds(760, 1420, 240, 24)
        Me.Label21.Text = "Label21"
        Me.Label27.SetBounds(10, 1450, 240, 24)
        Me.Label27.Text = "Label27"
        Me.Label28.SetBounds(260, 1450, 240, 24)
        Me.Label28.Text = "Label28"
        Me.Label26.SetBounds(510, 1450, 240, 24)
        Me.Label26.Text = "Label26"
        Me.Label30.SetBounds(760, 1450, 240, 24)
        Me.Label30.Text = "Label30"
        Me.Label29.SetBounds(10, 1480, 240, 24)
        Me.Label29.Text = "Label29"
        Me.Label31.SetBounds(260, 1480, 240, 24)
        Me.Label31.Text = "Label31"
        Me.Label32.SetBounds(510, 1480, 240, 24)
        Me.Label32.Text = "Label32"
        Me.Label33.SetBounds(760, 1480, 240, 24)
        Me.Label33.Text = "Label33"
        Me.Label34.SetBounds(10, 1510, 240, 24)
        Me.Label34.Text = "Label34"
        Me.Label35.SetBounds(260, 1510, 240, 24)
        Me.Label35.Text = "Label35"
        Me.Label36.SetBounds(510, 1510, 240, 24)
        Me.Label36.Text = "Label36"
        Me.Label37.SetBounds(760, 1510, 240, 24)
        Me.Label37.Text = "Label37"
        Me.Label1.SetBounds(10, 1540, 240, 24)
        Me.Label1.Text = "Label1"
        Me.Label2.SetBounds(260, 1540, 240, 24)
        Me.Label2.Text = "Label2"
        Me.t1.SetBounds(510, 1540, 240, 24)
        Me.t2.SetBounds(760, 1540, 240, 24)
        Me.t5.SetBounds(10, 1570, 240, 24)
        Me.t4.SetBounds(260, 1570, 240, 24)
        Me.t3.SetBounds(510, 1570, 240, 24)
        Me.t8.SetBounds(760, 1570, 240, 24)
        Me.t9.SetBounds(10, 1600, 240, 24)
        Me.t7.SetBounds(260, 1600, 240, 24)
        Me.t6.SetBounds(510, 1600, 240, 24)
        Me.Label3.SetBounds(760, 1600, 240, 24)
        Me.Label3.Text = "Label3"
        Me.Label4.SetBounds(10, 1630, 240, 24)
        Me.Label4.Text = "Label4"
        Me.t18.SetBounds(260, 1630, 240, 24)
        Me.t19.SetBounds(510, 1630, 240, 24)
        Me.t17.SetBounds(760, 1630, 240, 24)
        Me.t16.SetBounds(10, 1660, 240, 24)
        Me.t13.SetBounds(260, 1660, 240, 24)
        Me.t14.SetBounds(510, 1660, 240, 24)
        Me.t15.SetBounds(760, 1660, 240, 24)
        Me.t12.SetBounds(10, 1690, 240, 24)
        Me.t11.SetBounds(260, 1690, 240, 24)
        Me.t27.SetBounds(510, 1690, 240, 24)
        Me.t28.SetBounds(760, 1690, 240, 24)
        Me.t26.SetBounds(10, 1720, 240, 24)
        Me.t25.SetBounds(260, 1720, 240, 24)
        Me.t22.SetBounds(510, 1720, 240, 24)
        Me.t23.SetBounds(760, 1720, 240, 24)
        Me.t24.SetBounds(10, 1750, 240, 24)
        Me.t21.SetBounds(260, 1750, 240, 24)
        Me.t20.SetBounds(510, 1750, 240, 24)
        Me.Label5.SetBounds(760, 1750, 240, 24)
        Me.Label5.Text = "Label5"
        Me.TextBox28.SetBounds(10, 1780, 240, 24)
        Me.TextBox29.SetBounds(260, 1780, 240, 24)
        Me.TextBox30.SetBounds(510, 1780, 240, 24)
        Me.TextBox31.SetBounds(760, 1780, 240, 24)
        Me.TextBox32.SetBounds(10, 1810, 240, 24)
        Me.TextBox33.SetBounds(260, 1810, 240, 24)
        Me.TextBox34.SetBounds(510, 1810, 240, 24)
        Me.TextBox35.SetBounds(760, 1810, 240, 24)
        Me.TextBox36.SetBounds(10, 1840, 240, 24)
        Me.TextBox37.SetBounds(260, 1840, 240, 24)
        Me.TextBox38.SetBounds(510, 1840, 240, 24)
        Me.TextBox39.SetBounds(760, 1840, 240, 24)
        Me.TextBox40.SetBounds(10, 1870, 240, 24)
        Me.TextBox41.SetBounds(260, 1870, 240, 24)
        Me.TextBox42.SetBounds(510, 1870, 240, 24)
        Me.TextBox43.SetBounds(760, 1870, 240, 24)
        Me.TextBox44.SetBounds(10, 1900, 240, 24)
        Me.TextBox45.SetBounds(260, 1900, 240, 24)
        Me.TextBox46.SetBounds(510, 1900, 240, 24)
        Me.TextBox48.SetBounds(760, 1900, 240, 24)
        Me.TextBox49.SetBounds(10, 1930, 240, 24)
        Me.TextBox50.SetBounds(260, 1930, 240, 24)
        Me.TextBox51.SetBounds(510, 1930, 240, 24)
        Me.TextBox52.SetBounds(760, 1930, 240, 24)
        Me.TextBox53.SetBounds(10, 1960, 240, 24)
        Me.TextBox54.SetBounds(260, 1960, 240, 24)
        Me.TextBox55.SetBounds(510, 1960, 240, 24)
        Me.TextBox57.SetBounds(760, 1960, 240, 24)
        Me.TextBox58.SetBounds(10, 1990, 240, 24)
        Me.TextBox59.SetBounds(260, 1990, 240, 24)
        Me.TextBox60.SetBounds(510, 1990, 240, 24)
        Me.TextBox61.SetBounds(760, 1990, 240, 24)
        Me.TextBox62.SetBounds(10, 2020, 240, 24)
        Me.TextBox63.SetBounds(260, 2020, 240, 24)
        Me.TextBox64.SetBounds(510, 2020, 240, 24)
        Me.TextBox65.SetBounds(760, 2020, 240, 24)
        Me.TextBox66.SetBounds(10, 2050, 240, 24)
        Me.TextBox67.SetBounds(260, 2050, 240, 24)
        Me.TextBox68.SetBounds(510, 2050, 240, 24)
        Me.TextBox69.SetBounds(760, 2050, 240, 24)
        Me.TextBox70.SetBounds(10, 2080, 240, 24)
        Me.TextBox71.SetBounds(260, 2080, 240, 24)
        Me.TextBox72.SetBounds(510, 2080, 240, 24)
        Me.TextBox73.SetBounds(760, 2080, 240, 24)
        Me.TextBox74.SetBounds(10, 2110, 240, 24)
        Me.TextBox75.SetBounds(260, 2110, 240, 24)
        Me.TextBox76.SetBounds(510, 2110, 240, 24)
        Me.TextBox285.SetBounds(760, 2110, 240, 24)
        Me.TextBox286.SetBounds(10, 2140, 240, 24)
        Me.TextBox287.SetBounds(260, 2140, 240, 24)
        Me.TextBox288.SetBounds(510, 2140, 240, 24)
        Me.TextBox289.SetBounds(760, 2140, 240, 24)
        Me.TextBox290.SetBounds(10, 2170, 240, 24)
        Me.txtcompanies.SetBounds(260, 2170, 240, 24)
        Me.rb4.SetBounds(510, 2170, 240, 24)
        Me.rb4.Text = "(0021) Non-Company Deductees"
        Me.rb3.SetBounds(760, 2170, 240, 24)
        Me.rb3.Text = "(0020) Company Deductees"
        Me.Label38.SetBounds(10, 2200, 240, 24)
        Me.Label38.Text = "Amount (in words)"
        Me.Label39.SetBounds(260, 2200, 240, 24)
        Me.Label39.Text = ""
        Me.Label40.SetBounds(510, 2200, 240, 24)
        Me.Label40.Text = ""
        Me.Label41.SetBounds(760, 2200, 240, 24)
        Me.Label41.Text = ""
        Me.Label42.SetBounds(10, 2230, 240, 24)
        Me.Label42.Text = ""
        Me.Label43.SetBounds(260, 2230, 240, 24)
        Me.Label43.Text = ""
        Me.Label44.SetBounds(510, 2230, 240, 24)
        Me.Label44.Text = ""
        Me.t10.SetBounds(760, 2230, 240, 24)
        Me.TextBox1.SetBounds(10, 2260, 240, 24)
        Me.TextBox2.SetBounds(260, 2260, 240, 24)
        Me.TextBox3.SetBounds(510, 2260, 240, 24)
        Me.TextBox4.SetBounds(760, 2260, 240, 24)
        Me.TextBox5.SetBounds(10, 2290, 240, 24)
        Me.TextBox6.SetBounds(260, 2290, 240, 24)
        Me.TextBox7.SetBounds(510, 2290, 240, 24)
        Me.TextBox8.SetBounds(760, 2290, 240, 24)
        Me.TextBox9.SetBounds(10, 2320, 240, 24)
        Me.TextBox10.SetBounds(260, 2320, 240, 24)
        Me.rb2.SetBounds(510, 2320, 240, 24)
        Me.rb2.Text = "(400) TDS/TCS Regular Assessment (Raised by I.T. Deptt.)"
        Me.rb1.SetBounds(760, 2320, 240, 24)
        Me.rb1.Text = "(200) TDS/TCS Payable by Taxpayer"
        Me.TextBox11.SetBounds(10, 2350, 240, 24)
        Me.TextBox12.SetBounds(260, 2350, 240, 24)
        Me.TextBox13.SetBounds(510, 2350, 240, 24)
        Me.TextBox14.SetBounds(760, 2350, 240, 24)
        Me.TextBox15.SetBounds(10, 2380, 240, 24)
        Me.TextBox16.SetBounds(260, 2380, 240, 24)
        Me.TextBox17.SetBounds(510, 2380, 240, 24)
        Me.TextBox18.SetBounds(760, 2380, 240, 24)
        Me.TextBox19.SetBounds(10, 2410, 240, 24)
        Me.TextBox20.SetBounds(260, 2410, 240, 24)
        Me.TextBox21.SetBounds(510, 2410, 240, 24)
        Me.TextBox22.SetBounds(760, 2410, 240, 24)
        Me.TextBox23.SetBounds(10, 2440, 240, 24)
        Me.TextBox24.SetBounds(260, 2440, 240, 24)
        Me.TextBox25.SetBounds(510, 2440, 240, 24)
        Me.TextBox26.SetBounds(760, 2440, 240, 24)
        Me.TextBox27.SetBounds(10, 2470, 240, 24)
        Me.TextBox218.SetBounds(260, 2470, 240, 24)
        Me.TextBox219.SetBounds(510, 2470, 240, 24)
        Me.TextBox220.SetBounds(760, 2470, 240, 24)
        Me.TextBox221.SetBounds(10, 2500, 240, 24)
        Me.TextBox222.SetBounds(260, 2500, 240, 24)
        Me.TextBox223.SetBounds(510, 2500, 240, 24)
        Me.TextBox224.SetBounds(760, 2500, 240, 24)
        Me.TextBox225.SetBounds(10, 2530, 240, 24)
        Me.TextBox226.SetBounds(260, 2530, 240, 24)
        Me.TextBox227.SetBounds(510, 2530, 240, 24)
        Me.TextBox258.SetBounds(760, 2530, 240, 24)
        Me.TextBox259.SetBounds(10, 2560, 240, 24)
        Me.TextBox260.SetBounds(260, 2560, 240, 24)
        Me.TextBox261.SetBounds(510, 2560, 240, 24)
        Me.TextBox262.SetBounds(760, 2560, 240, 24)
        Me.TextBox263.SetBounds(10, 2590, 240, 24)
        Me.TextBox264.SetBounds(260, 2590, 240, 24)
        Me.TextBox265.SetBounds(510, 2590, 240, 24)
        Me.TextBox266.SetBounds(760, 2590, 240, 24)
        Me.TextBox267.SetBounds(10, 2620, 240, 24)
        Me.TextBox268.SetBounds(260, 2620, 240, 24)
        Me.TextBox269.SetBounds(510, 2620, 240, 24)
        Me.TextBox270.SetBounds(760, 2620, 240, 24)
        Me.TextBox271.SetBounds(10, 2650, 240, 24)
        Me.TextBox272.SetBounds(260, 2650, 240, 24)
        Me.TextBox273.SetBounds(510, 2650, 240, 24)
        Me.TextBox274.SetBounds(760, 2650, 240, 24)
        Me.TextBox275.SetBounds(10, 2680, 240, 24)
        Me.TextBox276.SetBounds(260, 2680, 240, 24)
        Me.TextBox277.SetBounds(510, 2680, 240, 24)
        Me.TextBox278.SetBounds(760, 2680, 240, 24)
        Me.TextBox279.SetBounds(10, 2710, 240, 24)
        Me.TextBox280.SetBounds(260, 2710, 240, 24)
        Me.TextBox281.SetBounds(510, 2710, 240, 24)
        Me.TextBox282.SetBounds(760, 2710, 240, 24)
        Me.TextBox283.SetBounds(10, 2740, 240, 24)
        Me.TextBox284.SetBounds(260, 2740, 240, 24)
        pnlBody.Controls.AddRange(New System.Windows.Forms.Control() {Me.TextBox77, Me.TextBox78, Me.TextBox79, Me.TextBox80, Me.TextBox81, Me.Label6, Me.TextBox83, Me.TextBox84, Me.TextBox86, Me.TextBox87, Me.TextBox88, Me.TextBox89, Me.TextBox90, Me.TextBox91, Me.TextBox92, Me.TextBox93, Me.TextBox94, Me.TextBox95, Me.TextBox96, Me.TextBox97, Me.TextBox98, Me.TextBox99, Me.TextBox100, Me.TextBox101, Me.TextBox102, Me.TextBox103, Me.TextBox104, Me.TextBox105, Me.Label7, Me.TextBox47, Me.TextBox56, Me.TextBox82, Me.TextBox85, Me.TextBox106, Me.TextBox107, Me.TextBox108, Me.TextBox109, Me.TextBox110, Me.TextBox111, Me.TextBox112, Me.TextBox113, Me.TextBox114, Me.TextBox115, Me.TextBox116, Me.TextBox117, Me.TextBox118, Me.TextBox119, Me.TextBox120, Me.TextBox121, Me.TextBox122, Me.TextBox123, Me.TextBox124, Me.TextBox125, Me.TextBox126, Me.TextBox127, Me.TextBox128, Me.TextBox129, Me.TextBox130, Me.TextBox131, Me.TextBox132, Me.TextBox133, Me.TextBox134, Me.TextBox135, Me.TextBox136, Me.TextBox137, Me.TextBox138, Me.TextBox139, Me.TextBox140, Me.TextBox141, Me.TextBox142, Me.TextBox143, Me.TextBox144, Me.TextBox145, Me.Label8, Me.Label9, Me.TextBox146, Me.TextBox147, Me.TextBox148, Me.TextBox149, Me.TextBox150, Me.TextBox151, Me.TextBox152, Me.TextBox153, Me.TextBox154, Me.TextBox155, Me.TextBox156, Me.TextBox157, Me.TextBox158, Me.TextBox159, Me.TextBox160, Me.TextBox161, Me.TextBox162, Me.TextBox163, Me.TextBox164, Me.TextBox165, Me.TextBox166, Me.TextBox167, Me.Label10, Me.TextBox168, Me.TextBox169, Me.TextBox170, Me.TextBox171, Me.TextBox172, Me.TextBox173, Me.TextBox174, Me.TextBox175, Me.TextBox176, Me.Label11, Me.Label12, Me.Label13, Me.Label14, Me.TextBox177, Me.TextBox178, Me.TextBox179, Me.TextBox180, Me.TextBox181, Me.Label15, Me.TextBox182, Me.TextBox183, Me.TextBox184, Me.TextBox185, Me.TextBox186, Me.TextBox187, Me.Label17, Me.TextBox188, Me.TextBox189, Me.TextBox190, Me.TextBox191, Me.TextBox192, Me.TextBox193, Me.TextBox194, Me.TextBox195, Me.TextBox196, Me.TextBox197, Me.TextBox198, Me.TextBox199, Me.TextBox200, Me.TextBox201, Me.TextBox202, Me.TextBox203, Me.TextBox204, Me.TextBox205, Me.TextBox206, Me.TextBox207, Me.TextBox208, Me.TextBox209, Me.TextBox210, Me.TextBox211, Me.TextBox212, Me.TextBox213, Me.TextBox214, Me.TextBox215, Me.TextBox216, Me.TextBox217, Me.TextBox228, Me.TextBox229, Me.TextBox230, Me.TextBox231, Me.TextBox232, Me.TextBox233, Me.TextBox234, Me.TextBox235, Me.TextBox236, Me.TextBox237, Me.TextBox238, Me.TextBox239, Me.TextBox240, Me.TextBox241, Me.TextBox242, Me.TextBox243, Me.TextBox244, Me.TextBox245, Me.TextBox246, Me.TextBox247, Me.TextBox248, Me.TextBox249, Me.TextBox250, Me.TextBox251, Me.TextBox252, Me.TextBox253, Me.TextBox254, Me.TextBox255, Me.TextBox256, Me.TextBox257, Me.Label18, Me.Label19, Me.Label20, Me.Label22, Me.Label23, Me.Label24, Me.Label25, Me.Label21, Me.Label27, Me.Label28, Me.Label26, Me.Label30, Me.Label29, Me.Label31, Me.Label32, Me.Label33, Me.Label34, Me.Label35, Me.Label36, Me.Label37, Me.Label1, Me.Label2, Me.t1, Me.t2, Me.t5, Me.t4, Me.t3, Me.t8, Me.t9, Me.t7, Me.t6, Me.Label3, Me.Label4, Me.t18, Me.t19, Me.t17, Me.t16, Me.t13, Me.t14, Me.t15, Me.t12, Me.t11, Me.t27, Me.t28, Me.t26, Me.t25, Me.t22, Me.t23, Me.t24, Me.t21, Me.t20, Me.Label5, Me.TextBox28, Me.TextBox29, Me.TextBox30, Me.TextBox31, Me.TextBox32, Me.TextBox33, Me.TextBox34, Me.TextBox35, Me.TextBox36, Me.TextBox37, Me.TextBox38, Me.TextBox39, Me.TextBox40, Me.TextBox41, Me.TextBox42, Me.TextBox43, Me.TextBox44, Me.TextBox45, Me.TextBox46, Me.TextBox48, Me.TextBox49, Me.TextBox50, Me.TextBox51, Me.TextBox52, Me.TextBox53, Me.TextBox54, Me.TextBox55, Me.TextBox57, Me.TextBox58, Me.TextBox59, Me.TextBox60, Me.TextBox61, Me.TextBox62, Me.TextBox63, Me.TextBox64, Me.TextBox65, Me.TextBox66, Me.TextBox67, Me.TextBox68, Me.TextBox69, Me.TextBox70, Me.TextBox71, Me.TextBox72, Me.TextBox73, Me.TextBox74, Me.TextBox75, Me.TextBox76, Me.TextBox285, Me.TextBox286, Me.TextBox287, Me.TextBox288, Me.TextBox289, Me.TextBox290, Me.txtcompanies, Me.rb4, Me.rb3, Me.Label38, Me.Label39, Me.Label40, Me.Label41, Me.Label42, Me.Label43, Me.Label44, Me.t10, Me.TextBox1, Me.TextBox2, Me.TextBox3, Me.TextBox4, Me.TextBox5, Me.TextBox6, Me.TextBox7, Me.TextBox8, Me.TextBox9, Me.TextBox10, Me.rb2, Me.rb1, Me.TextBox11, Me.TextBox12, Me.TextBox13, Me.TextBox14, Me.TextBox15, Me.TextBox16, Me.TextBox17, Me.TextBox18, Me.TextBox19, Me.TextBox20, Me.TextBox21, Me.TextBox22, Me.TextBox23, Me.TextBox24, Me.TextBox25, Me.TextBox26, Me.TextBox27, Me.TextBox218, Me.TextBox219, Me.TextBox220, Me.TextBox221, Me.TextBox222, Me.TextBox223, Me.TextBox224, Me.TextBox225, Me.TextBox226, Me.TextBox227, Me.TextBox258, Me.TextBox259, Me.TextBox260, Me.TextBox261, Me.TextBox262, Me.TextBox263, Me.TextBox264, Me.TextBox265, Me.TextBox266, Me.TextBox267, Me.TextBox268, Me.TextBox269, Me.TextBox270, Me.TextBox271, Me.TextBox272, Me.TextBox273, Me.TextBox274, Me.TextBox275, Me.TextBox276, Me.TextBox277, Me.TextBox278, Me.TextBox279, Me.TextBox280, Me.TextBox281, Me.TextBox282, Me.TextBox283, Me.TextBox284})
        Me.Panel1.SetBounds(10, 2770, 0, 0)
        Me.Panel1.Visible = False
        pnlBody.Controls.Add(Me.Panel1)
        Me.Panel2.SetBounds(10, 2770, 0, 0)
        Me.Panel2.Visible = False
        pnlBody.Controls.Add(Me.Panel2)
        Me.Panel3.SetBounds(10, 2770, 0, 0)
        Me.Panel3.Visible = False
        pnlBody.Controls.Add(Me.Panel3)
        Me.Panel4.SetBounds(10, 2770, 0, 0)
        Me.Panel4.Visible = False
        pnlBody.Controls.Add(Me.Panel4)
        Me.GroupBox1.SetBounds(10, 2770, 0, 0)
        Me.GroupBox1.Visible = False
        pnlBody.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(pnlBody)
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadCommandBar1)
        Me.ClientSize = New System.Drawing.Size(1030, 700)
        Me.Name = "TaxChallan"
        Me.Text = "Tax Challan"
        Me.ResumeLayout(False)
    End Sub



    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents t1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents t18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t27 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t28 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t26 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t25 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t22 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t23 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t24 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox28 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox29 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox30 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox31 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox32 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox33 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox34 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox35 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox36 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox37 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox38 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox39 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox40 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox41 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox42 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox43 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox44 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox45 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox46 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox48 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox49 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox50 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox51 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox52 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox53 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox54 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox55 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox57 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox58 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox59 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox60 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox61 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox62 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox63 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox64 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox65 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox66 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox67 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox68 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox69 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox70 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox71 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox72 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox73 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox74 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox75 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox76 As Telerik.WinControls.UI.RadTextBox
End Class
