Partial Public Class ChecklistWindow
    Inherits System.Windows.Window

    Friend WithEvents SectionOneOption1127 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionOneOption1128 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionOneOption1129 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionOneOption1130 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionOneOption1131 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionOneOption1132 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionOneOption1133 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionOneOption1134 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionOneOption1135 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionOneOption1136 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionOneOption1137 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionOneOption1138 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionOneOption1139 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionOneOption1140 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionOneOption1141 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionOneOption1142 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoGrid As Global.System.Windows.Controls.Grid


    Friend WithEvents SectionTwoOption121 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption122 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption123 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption124 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption125 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption126 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption127 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption128 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption129 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1210 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1211 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1212 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1213 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1214 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1215 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1216 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1217 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1218 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1219 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1220 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1221 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1222 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1223 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1224 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1225 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1226 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1227 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1228 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1229 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1230 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1231 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1232 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1233 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1234 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1235 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1236 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1237 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1238 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1239 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1240 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1241 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents SectionTwoOption1242 As Global.System.Windows.Controls.CheckBox

    Friend WithEvents lblVerlofverantwoordelijke_Copy As Global.System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoTekst_Copy40 As Global.System.Windows.Controls.TextBlock

End Class
