Imports SolveZo.BusinessObjects
Imports System.Xml.Serialization
Imports System.Drawing.Imaging

Partial Public Class UserDefinedFieldSettingsUI
    Inherits GlobalSettingsPageBase

    ''' <summary>
    ''' Carries the current name and active state of the six optional fields (three text, three
    ''' list) into every stored text that refers to them. The kiosk help texts and the host, visitor
    ''' and alert message bodies use the "#Name#" token. Badge controls use the "Name Value" form.
    ''' Each field is matched by the name it had on the previous run, held in the _old*name fields.
    ''' The new name comes from the text box. A field whose box is unchecked has its token replaced
    ''' by an empty string.
    ''' </summary>
    Private Sub UpdateUDFAllsettingText()

        ' The setting objects are edited in place, so the objects inside GlobalSettings change as
        ' soon as each line runs. The rebuilt lists only decide which items the collections hold,
        ' and they are assigned back at the end.
        Dim LocationVisitorSetting As New LocationVisitorScreenSettings.List()
        ' Each loop variable is the stored object itself, so every assignment below edits
        ' GlobalSettings directly. LocationVisitorScreen is only reassigned after all loops
        ' finish, so enumerating it here is not disturbed by any of the edits.
        For Each setting As LocationVisitorScreenSettings In GlobalSettings.LocationVisitorScreen
            ' The null check guards the setting only. LoginMsgAtKioskSettings is used by Find
            ' below without a check of its own, so any non-Nothing setting must carry a
            ' non-Nothing entry list.
            If Not setting Is Nothing Then

                ' The kiosk entry list is rebuilt with at most one entry for each ModuleId 1 to 4,
                ' in that order. Entries with any other ModuleId are left out of the new list.
                Dim LoginMsgAtKioskSettinglst As New List(Of LoginMsgAtKioskSetting)()
                ' Find returns the first match only. If two entries share a ModuleId, only the
                ' first is kept and the later ones are dropped.
                Dim kioskhome As LoginMsgAtKioskSetting = setting.LoginMsgAtKioskSettings.Find(Function(p) p.ModuleId = 1)
                ' The order of the rebuilt list comes from these four blocks, not from the stored
                ' order. For example, stored entries with ModuleIds 3 then 1 come out as 1 then 3.
                If kioskhome IsNot Nothing Then
                    ' The call receives the entry object that was found, the same object the new
                    ' list will hold, and it runs before that object is added.
                    GetLoginMsgAtKioskSetting(kioskhome)
                    ' The object is added as it is, not copied. Whatever the call above did to it
                    ' is what the rebuilt list carries.
                    LoginMsgAtKioskSettinglst.Add(kioskhome)
                End If
                ' Each lookup searches the original list, which stays attached to the setting
                ' until the assignment after module 4. So every Find sees all the stored entries.
                Dim kioskadmin As LoginMsgAtKioskSetting = setting.LoginMsgAtKioskSettings.Find(Function(p) p.ModuleId = 2)
                ' A missing module leaves no gap. A setting holding modules 1 and 3 but not 2
                ' yields a two-entry list, 1 then 3.
                If kioskadmin IsNot Nothing Then
                    ' The same call is made for each module, so every entry that survives into the
                    ' rebuilt list has passed through it exactly once.
                    GetLoginMsgAtKioskSetting(kioskadmin)
                    LoginMsgAtKioskSettinglst.Add(kioskadmin)
                End If
                ' This is the third of four fixed lookups. Its result lands after any module 1 and
                ' 2 entries already added.
                Dim kiosksecurity As LoginMsgAtKioskSetting = setting.LoginMsgAtKioskSettings.Find(Function(p) p.ModuleId = 3)
                If kiosksecurity IsNot Nothing Then
                    ' This call runs for module 3 only when the lookup above found an entry, as in
                    ' the other three blocks.
                    GetLoginMsgAtKioskSetting(kiosksecurity)
                    LoginMsgAtKioskSettinglst.Add(kiosksecurity)
                End If
                ' The fourth lookup closes the fixed sequence. With entries for modules 1, 2 and 4
                ' present, the rebuilt list holds three entries in that order.
                Dim kioskcafe As LoginMsgAtKioskSetting = setting.LoginMsgAtKioskSettings.Find(Function(p) p.ModuleId = 4)
                If kioskcafe IsNot Nothing Then
                    ' The call comes before the Add here too, so the list never holds an entry
                    ' that skipped it.
                    GetLoginMsgAtKioskSetting(kioskcafe)
                    LoginMsgAtKioskSettinglst.Add(kioskcafe)
                End If

                ' This replaces the list even when no module was found. In that case the setting
                ' ends with an empty list, not the entries it had before.
                setting.LoginMsgAtKioskSettings = LoginMsgAtKioskSettinglst

                ' Each field's token is "#" plus its name with spaces removed. For example,
                ' renaming "Car Reg" to "Vehicle" turns "#CarReg#" into "#Vehicle#". If the field
                ' is inactive, "Plate: #CarReg#" becomes "Plate: ". String.Replace is ordinal and
                ' case-sensitive and rewrites every occurrence, so "#carreg#" is left alone. Every
                ' help text and every old name must be non-Nothing here, because calling Replace
                ' on Nothing throws. The match needs the old name exactly as stored. If the text
                ' box is emptied, an active field writes "##".
                setting.HelpMsgTextAtKioskEng = setting.HelpMsgTextAtKioskEng.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                ' The search and replacement strings are rebuilt on every line from the same
                ' fields. They therefore agree across all eleven languages as long as nothing
                ' changes the text boxes or checkboxes while the method runs.
                setting.HelpMsgTextAtKioskAus = setting.HelpMsgTextAtKioskAus.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                ' Both & and + concatenate here because every operand is a String. The search
                ' string always has its two '#' characters, so it is never empty, and Replace
                ' never rejects it as an empty search value.
                setting.HelpMsgTextAtKioskSwe = setting.HelpMsgTextAtKioskSwe.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                ' Removing a token leaves the text around it as it was. For example, with field 1
                ' inactive, "Bil: #CarReg# ok" becomes "Bil:  ok", keeping both spaces that
                ' surrounded the token.
                setting.HelpMsgTextAtKioskNor = setting.HelpMsgTextAtKioskNor.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                ' The If operator evaluates only the branch it picks. When the checkbox is
                ' cleared, the text box is not read and the empty string is used directly.
                setting.HelpMsgTextAtKioskDen = setting.HelpMsgTextAtKioskDen.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                ' Replace returns a new string and leaves the original untouched. The property
                ' changes only because the result is assigned back to it.
                setting.HelpMsgTextAtKioskGer = setting.HelpMsgTextAtKioskGer.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                ' Only the space character is stripped from the names. Tabs or other whitespace
                ' inside a name stay in its token, and the text must contain them the same way to
                ' match.
                setting.HelpMsgTextAtKioskPol = setting.HelpMsgTextAtKioskPol.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                ' If the old and new names are equal and the field is active, each token is
                ' replaced by itself and the text comes out unchanged.
                setting.HelpMsgTextAtKioskFin = setting.HelpMsgTextAtKioskFin.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                ' Replace scans left to right and does not reuse characters it has already
                ' matched. For example, "#A#A#" with old name "A" has only its first "#A#"
                ' replaced, which leaves the trailing "A#".
                setting.HelpMsgTextAtKioskLat = setting.HelpMsgTextAtKioskLat.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                ' Each language keeps its own text. A token present in one language and absent in
                ' another is rewritten only where it appears.
                setting.HelpMsgTextAtKioskEst = setting.HelpMsgTextAtKioskEst.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                ' Itl is the eleventh and last language for text field 1. After this line, every
                ' help text has been through exactly one field-1 replacement.
                setting.HelpMsgTextAtKioskItl = setting.HelpMsgTextAtKioskItl.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))

                ' The fields are processed one after another on the same string. A token written
                ' for one field can therefore be rewritten by a later field whose old name matches
                ' it. For example, if T1 and T2 swap names "A" and "B", T1 turns "#A#" into "#B#".
                ' T2 then turns every "#B#" into "#A#", including the one T1 just wrote.
                setting.HelpMsgTextAtKioskEng = setting.HelpMsgTextAtKioskEng.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                ' The field-2 block reads only _oldtxtf2name, chkActiveText2 and txtNameText2.
                ' Mixing in another field's name or checkbox would rename one field's tokens using
                ' another field's settings.
                setting.HelpMsgTextAtKioskAus = setting.HelpMsgTextAtKioskAus.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskSwe = setting.HelpMsgTextAtKioskSwe.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                ' Reactivating a field renames only the tokens still present. Tokens that an
                ' earlier run removed while the field was inactive are not put back by this code.
                setting.HelpMsgTextAtKioskNor = setting.HelpMsgTextAtKioskNor.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskDen = setting.HelpMsgTextAtKioskDen.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskGer = setting.HelpMsgTextAtKioskGer.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                ' Like every line here, this one needs a non-Nothing Pol text, because Replace is
                ' called on the property value directly.
                setting.HelpMsgTextAtKioskPol = setting.HelpMsgTextAtKioskPol.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskFin = setting.HelpMsgTextAtKioskFin.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskLat = setting.HelpMsgTextAtKioskLat.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskEst = setting.HelpMsgTextAtKioskEst.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                ' Field 2 is finished for all eleven languages before field 3 starts, so the order
                ' is field by field, not language by language.
                setting.HelpMsgTextAtKioskItl = setting.HelpMsgTextAtKioskItl.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))

                ' Text field 3 updates the same eleven language texts. Adding a language means
                ' adding a line to each of the six field blocks.
                setting.HelpMsgTextAtKioskEng = setting.HelpMsgTextAtKioskEng.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                ' By the time field 3 runs, each text has already passed through the field-1 and
                ' field-2 rewrites for every language.
                setting.HelpMsgTextAtKioskAus = setting.HelpMsgTextAtKioskAus.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskSwe = setting.HelpMsgTextAtKioskSwe.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskNor = setting.HelpMsgTextAtKioskNor.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                ' A field-3 name that, once its spaces are stripped, equals a name already written
                ' by field 1 or 2 will also match those freshly written tokens.
                setting.HelpMsgTextAtKioskDen = setting.HelpMsgTextAtKioskDen.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskGer = setting.HelpMsgTextAtKioskGer.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskPol = setting.HelpMsgTextAtKioskPol.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskFin = setting.HelpMsgTextAtKioskFin.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskLat = setting.HelpMsgTextAtKioskLat.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskEst = setting.HelpMsgTextAtKioskEst.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                ' This line ends the text-field passes over the help texts. The three list fields
                ' follow on the same eleven properties.
                setting.HelpMsgTextAtKioskItl = setting.HelpMsgTextAtKioskItl.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))

                ' List fields use the same "#Name#" token as text fields. After spaces are
                ' removed, a list field and a text field with the same name share one token, and
                ' whichever block runs later sees what the earlier one wrote.
                setting.HelpMsgTextAtKioskEng = setting.HelpMsgTextAtKioskEng.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                ' A list token has the same shape as a text token, so nothing in a help text tells
                ' the two kinds apart except the name between the '#' characters.
                setting.HelpMsgTextAtKioskAus = setting.HelpMsgTextAtKioskAus.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskSwe = setting.HelpMsgTextAtKioskSwe.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskNor = setting.HelpMsgTextAtKioskNor.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                ' The replacement text is built from txtNameList1, not from any text-field box, so
                ' only list field 1's name and checkbox decide this result.
                setting.HelpMsgTextAtKioskDen = setting.HelpMsgTextAtKioskDen.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskGer = setting.HelpMsgTextAtKioskGer.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskPol = setting.HelpMsgTextAtKioskPol.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskFin = setting.HelpMsgTextAtKioskFin.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                ' An active list field whose box was emptied writes "##" here, just as a text
                ' field would.
                setting.HelpMsgTextAtKioskLat = setting.HelpMsgTextAtKioskLat.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskEst = setting.HelpMsgTextAtKioskEst.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskItl = setting.HelpMsgTextAtKioskItl.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))

                ' The eleven property lines in this block must stay in step with those of the
                ' other five blocks, so that every language is updated for all six fields.
                setting.HelpMsgTextAtKioskEng = setting.HelpMsgTextAtKioskEng.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskAus = setting.HelpMsgTextAtKioskAus.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskSwe = setting.HelpMsgTextAtKioskSwe.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskNor = setting.HelpMsgTextAtKioskNor.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                ' As with the other list fields, the checkbox value read here is the one at the
                ' moment this method runs.
                setting.HelpMsgTextAtKioskDen = setting.HelpMsgTextAtKioskDen.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskGer = setting.HelpMsgTextAtKioskGer.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskPol = setting.HelpMsgTextAtKioskPol.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskFin = setting.HelpMsgTextAtKioskFin.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                ' Lat receives list field 2 after list field 1, following the fixed order used for
                ' every language.
                setting.HelpMsgTextAtKioskLat = setting.HelpMsgTextAtKioskLat.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskEst = setting.HelpMsgTextAtKioskEst.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskItl = setting.HelpMsgTextAtKioskItl.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))

                ' List field 3 is the sixth and last field for the kiosk help texts. Nothing later
                ' in the loop touches these properties, so its result is final for this run.
                setting.HelpMsgTextAtKioskEng = setting.HelpMsgTextAtKioskEng.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskAus = setting.HelpMsgTextAtKioskAus.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskSwe = setting.HelpMsgTextAtKioskSwe.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskNor = setting.HelpMsgTextAtKioskNor.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))
                ' Per location setting this makes eleven languages times six fields, 66 Replace
                ' calls in all, each needing its text to be non-Nothing.
                setting.HelpMsgTextAtKioskDen = setting.HelpMsgTextAtKioskDen.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskGer = setting.HelpMsgTextAtKioskGer.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskPol = setting.HelpMsgTextAtKioskPol.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskFin = setting.HelpMsgTextAtKioskFin.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskLat = setting.HelpMsgTextAtKioskLat.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))
                setting.HelpMsgTextAtKioskEst = setting.HelpMsgTextAtKioskEst.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))
                ' This is the last kiosk replacement for this setting. Control then reaches the
                ' Add, which runs whether or not the setting was Nothing.
                setting.HelpMsgTextAtKioskItl = setting.HelpMsgTextAtKioskItl.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))

            End If
            ' This Add sits outside the null check, so Nothing entries stay in the location list.
            ' The messaging loops below drop them.
            DirectCast(LocationVisitorSetting, List(Of LocationVisitorScreenSettings)).Add(setting)
        Next

        ' Host messaging texts, rebuilt with the same token rule and field order as the kiosk help
        ' texts.
        Dim hostmessagesetting As New MessagingSetting.List()
        ' The source collection is only read here. The rebuilt list replaces it after all loops,
        ' so enumeration is not disturbed.
        For Each setting As MessagingSetting In GlobalSettings.HostMessagingSettings
            ' Every member access below depends on this check, together with the non-Nothing
            ' MailSettings and SMSMailSettings it cannot see.
            If Not setting Is Nothing Then

                ' This covers four mail bodies and five SMS bodies for each host setting.
                ' MailSettings and SMSMailSettings must both be non-Nothing, and so must each body
                ' string.
                setting.MailSettings.MessageBody = setting.MailSettings.MessageBody.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                ' The order here differs from the kiosk block: each body takes all six fields
                ' before the next body starts. The outcome matches because separate body
                ' properties never affect one another.
                setting.MailSettings.MessageBody = setting.MailSettings.MessageBody.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MessageBody = setting.MailSettings.MessageBody.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MessageBody = setting.MailSettings.MessageBody.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                ' List field 2 in the host MessageBody follows the same text-then-list order as
                ' the kiosk texts, so a chained rename resolves the same way in both places.
                setting.MailSettings.MessageBody = setting.MailSettings.MessageBody.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MessageBody = setting.MailSettings.MessageBody.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))

                ' The confirm-to-visitor body receives the same six replacements in the same order
                ' as MessageBody, so both bodies end with identical token names.
                setting.MailSettings.MailBodyConfirmMailToVisitor = setting.MailSettings.MailBodyConfirmMailToVisitor.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyConfirmMailToVisitor = setting.MailSettings.MailBodyConfirmMailToVisitor.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyConfirmMailToVisitor = setting.MailSettings.MailBodyConfirmMailToVisitor.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                ' Because the same replacement is applied to every body, a visitor confirm body
                ' containing "#CarReg#" changes exactly as the host MessageBody does when that
                ' field is renamed.
                setting.MailSettings.MailBodyConfirmMailToVisitor = setting.MailSettings.MailBodyConfirmMailToVisitor.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyConfirmMailToVisitor = setting.MailSettings.MailBodyConfirmMailToVisitor.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyConfirmMailToVisitor = setting.MailSettings.MailBodyConfirmMailToVisitor.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))

                ' The sign-out-to-host body is handled only in this host loop. The visitor loop
                ' below does not touch any sign-out property.
                setting.MailSettings.MailBodyVisitorSignoutMailToHost = setting.MailSettings.MailBodyVisitorSignoutMailToHost.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyVisitorSignoutMailToHost = setting.MailSettings.MailBodyVisitorSignoutMailToHost.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyVisitorSignoutMailToHost = setting.MailSettings.MailBodyVisitorSignoutMailToHost.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                ' A body in which none of the six old tokens occurs passes through all six lines
                ' unchanged.
                setting.MailSettings.MailBodyVisitorSignoutMailToHost = setting.MailSettings.MailBodyVisitorSignoutMailToHost.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyVisitorSignoutMailToHost = setting.MailSettings.MailBodyVisitorSignoutMailToHost.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyVisitorSignoutMailToHost = setting.MailSettings.MailBodyVisitorSignoutMailToHost.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))

                ' The sign-out-to-visitor body gets the last four mail lines for each host
                ' setting, completing the four mail bodies.
                setting.MailSettings.MailBodyVisitorSignoutMailToVisitor = setting.MailSettings.MailBodyVisitorSignoutMailToVisitor.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyVisitorSignoutMailToVisitor = setting.MailSettings.MailBodyVisitorSignoutMailToVisitor.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyVisitorSignoutMailToVisitor = setting.MailSettings.MailBodyVisitorSignoutMailToVisitor.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyVisitorSignoutMailToVisitor = setting.MailSettings.MailBodyVisitorSignoutMailToVisitor.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                ' As on every line, a Nothing MailBodyVisitorSignoutMailToVisitor throws here, and
                ' the earlier bodies of this setting keep the edits already made.
                setting.MailSettings.MailBodyVisitorSignoutMailToVisitor = setting.MailSettings.MailBodyVisitorSignoutMailToVisitor.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyVisitorSignoutMailToVisitor = setting.MailSettings.MailBodyVisitorSignoutMailToVisitor.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))


                ' SMS bodies use the same "#Name#" tokens as the mail bodies, so one rename keeps
                ' mail and SMS in step.
                setting.SMSMailSettings.MessageBody = setting.SMSMailSettings.MessageBody.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                ' The SMS part of the host setting starts here. It reads SMSMailSettings, a
                ' separate object from MailSettings, so both must be present.
                setting.SMSMailSettings.MessageBody = setting.SMSMailSettings.MessageBody.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.MessageBody = setting.SMSMailSettings.MessageBody.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.MessageBody = setting.SMSMailSettings.MessageBody.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                ' The same six-field order applies to the SMS message body, so mail and SMS texts
                ' end with the same names.
                setting.SMSMailSettings.MessageBody = setting.SMSMailSettings.MessageBody.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.MessageBody = setting.SMSMailSettings.MessageBody.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))

                ' SMSBodyConfirmHost is also rewritten in the visitor loop, but there it belongs
                ' to the visitor setting's own SMSMailSettings.
                setting.SMSMailSettings.SMSBodyConfirmHost = setting.SMSMailSettings.SMSBodyConfirmHost.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyConfirmHost = setting.SMSMailSettings.SMSBodyConfirmHost.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyConfirmHost = setting.SMSMailSettings.SMSBodyConfirmHost.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyConfirmHost = setting.SMSMailSettings.SMSBodyConfirmHost.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                ' With list field 2 inactive, "Host: #Dept#" becomes "Host: " here, matching what
                ' the mail bodies do with the same token.
                setting.SMSMailSettings.SMSBodyConfirmHost = setting.SMSMailSettings.SMSBodyConfirmHost.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyConfirmHost = setting.SMSMailSettings.SMSBodyConfirmHost.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))

                ' SMSBodyToVisitor is another property that both the host and the visitor loops
                ' update, each on its own setting object.
                setting.SMSMailSettings.SMSBodyToVisitor = setting.SMSMailSettings.SMSBodyToVisitor.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyToVisitor = setting.SMSMailSettings.SMSBodyToVisitor.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyToVisitor = setting.SMSMailSettings.SMSBodyToVisitor.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyToVisitor = setting.SMSMailSettings.SMSBodyToVisitor.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                ' Every SMS body is edited in place on the shared object, so the host setting
                ' carries these changes even before it is added to the new list.
                setting.SMSMailSettings.SMSBodyToVisitor = setting.SMSMailSettings.SMSBodyToVisitor.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyToVisitor = setting.SMSMailSettings.SMSBodyToVisitor.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))

                ' The sign-out SMS bodies, this one and the next, appear only in the host loop.
                ' The visitor loop has reminder bodies instead.
                setting.SMSMailSettings.SMSBodyVisitorSignout = setting.SMSMailSettings.SMSBodyVisitorSignout.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyVisitorSignout = setting.SMSMailSettings.SMSBodyVisitorSignout.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyVisitorSignout = setting.SMSMailSettings.SMSBodyVisitorSignout.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyVisitorSignout = setting.SMSMailSettings.SMSBodyVisitorSignout.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                ' Each SMS body line needs its own property to be non-Nothing. An empty body
                ' simply returns empty.
                setting.SMSMailSettings.SMSBodyVisitorSignout = setting.SMSMailSettings.SMSBodyVisitorSignout.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyVisitorSignout = setting.SMSMailSettings.SMSBodyVisitorSignout.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))

                ' The fifth SMS body brings each host setting to nine bodies times six fields, 54
                ' Replace calls in all.
                setting.SMSMailSettings.SMSBodyVisitorSignoutToVisitor = setting.SMSMailSettings.SMSBodyVisitorSignoutToVisitor.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyVisitorSignoutToVisitor = setting.SMSMailSettings.SMSBodyVisitorSignoutToVisitor.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyVisitorSignoutToVisitor = setting.SMSMailSettings.SMSBodyVisitorSignoutToVisitor.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyVisitorSignoutToVisitor = setting.SMSMailSettings.SMSBodyVisitorSignoutToVisitor.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                ' This is the last host replacement before the Add. An exception on any earlier
                ' line skips the Add and the rest of the method.
                setting.SMSMailSettings.SMSBodyVisitorSignoutToVisitor = setting.SMSMailSettings.SMSBodyVisitorSignoutToVisitor.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyVisitorSignoutToVisitor = setting.SMSMailSettings.SMSBodyVisitorSignoutToVisitor.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))

                ' Added only inside the null check, so Nothing entries in HostMessagingSettings
                ' are dropped from the rebuilt list.
                hostmessagesetting.Add(setting)
            End If
        Next

        ' Visitor messaging texts. Their set of bodies differs from the host set. It includes the
        ' reminder texts (MailBodyRem, MailBodyReminderHost, SMSBodyRem, SMSBodyReminderHost) and
        ' not the sign-out texts.
        Dim visitormessagesetting As New MessagingSetting.List()
        ' Visitor settings are read from their own collection, and the list built here replaces
        ' that collection only at the end.
        For Each setting As MessagingSetting In GlobalSettings.VisitorMessagingSettings
            ' Inside this check, each visitor setting must also have non-Nothing MailSettings and
            ' SMSMailSettings and non-Nothing body strings.
            If Not setting Is Nothing Then

                ' MessageBody takes the same six replacements as in the host loop, but on the
                ' visitor setting's own MailSettings object.
                setting.MailSettings.MessageBody = setting.MailSettings.MessageBody.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MessageBody = setting.MailSettings.MessageBody.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MessageBody = setting.MailSettings.MessageBody.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                ' List field 1 follows the three text fields here as everywhere else, keeping the
                ' chained-rename behaviour the same across all message sets.
                setting.MailSettings.MessageBody = setting.MailSettings.MessageBody.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MessageBody = setting.MailSettings.MessageBody.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MessageBody = setting.MailSettings.MessageBody.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))

                ' MailBodyConfirmHost here belongs to the visitor settings. The host loop updates
                ' MailBodyConfirmMailToVisitor instead.
                setting.MailSettings.MailBodyConfirmHost = setting.MailSettings.MailBodyConfirmHost.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                ' Field 2 in the visitor confirm body uses the same token form, "#" plus the
                ' stripped name plus "#", as every other mail body.
                setting.MailSettings.MailBodyConfirmHost = setting.MailSettings.MailBodyConfirmHost.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyConfirmHost = setting.MailSettings.MailBodyConfirmHost.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyConfirmHost = setting.MailSettings.MailBodyConfirmHost.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyConfirmHost = setting.MailSettings.MailBodyConfirmHost.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                ' This line completes the six-field pass on MailBodyConfirmHost before the
                ' reminder bodies begin.
                setting.MailSettings.MailBodyConfirmHost = setting.MailSettings.MailBodyConfirmHost.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))

                ' MailBodyRem is one of the reminder texts the host loop lacks, so only visitor
                ' settings get their reminder tokens renamed.
                setting.MailSettings.MailBodyRem = setting.MailSettings.MailBodyRem.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyRem = setting.MailSettings.MailBodyRem.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyRem = setting.MailSettings.MailBodyRem.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                ' In a reminder body, an inactive list field's token is removed just as in the
                ' confirm body, leaving its surrounding text untouched.
                setting.MailSettings.MailBodyRem = setting.MailSettings.MailBodyRem.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyRem = setting.MailSettings.MailBodyRem.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyRem = setting.MailSettings.MailBodyRem.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))

                ' The host reminder mail body is stored on the visitor setting, and this loop is
                ' the only place it is rewritten.
                setting.MailSettings.MailBodyReminderHost = setting.MailSettings.MailBodyReminderHost.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyReminderHost = setting.MailSettings.MailBodyReminderHost.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyReminderHost = setting.MailSettings.MailBodyReminderHost.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyReminderHost = setting.MailSettings.MailBodyReminderHost.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                ' With list field 2 renamed from "Dept" to "Team", "#Dept#" in this body becomes
                ' "#Team#".
                setting.MailSettings.MailBodyReminderHost = setting.MailSettings.MailBodyReminderHost.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MailBodyReminderHost = setting.MailSettings.MailBodyReminderHost.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))


                ' The SMS part of the visitor setting starts here and follows the same six-field
                ' order as its mail bodies.
                setting.SMSMailSettings.MessageBody = setting.SMSMailSettings.MessageBody.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.MessageBody = setting.SMSMailSettings.MessageBody.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.MessageBody = setting.SMSMailSettings.MessageBody.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.MessageBody = setting.SMSMailSettings.MessageBody.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                ' An SMS body and a mail body with the same token change together, since each
                ' receives the identical pair of old and new strings.
                setting.SMSMailSettings.MessageBody = setting.SMSMailSettings.MessageBody.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.MessageBody = setting.SMSMailSettings.MessageBody.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))

                ' The same property name as in the host loop, but read from this visitor setting,
                ' so the two loops edit different strings.
                setting.SMSMailSettings.SMSBodyConfirmHost = setting.SMSMailSettings.SMSBodyConfirmHost.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyConfirmHost = setting.SMSMailSettings.SMSBodyConfirmHost.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyConfirmHost = setting.SMSMailSettings.SMSBodyConfirmHost.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyConfirmHost = setting.SMSMailSettings.SMSBodyConfirmHost.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                ' Like every Replace here, this line changes all occurrences of the token in the
                ' SMS body, not just the first.
                setting.SMSMailSettings.SMSBodyConfirmHost = setting.SMSMailSettings.SMSBodyConfirmHost.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyConfirmHost = setting.SMSMailSettings.SMSBodyConfirmHost.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))

                ' SMSBodyToVisitor on the visitor setting gets its six replacements independently
                ' of the host setting's property of the same name.
                setting.SMSMailSettings.SMSBodyToVisitor = setting.SMSMailSettings.SMSBodyToVisitor.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyToVisitor = setting.SMSMailSettings.SMSBodyToVisitor.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyToVisitor = setting.SMSMailSettings.SMSBodyToVisitor.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyToVisitor = setting.SMSMailSettings.SMSBodyToVisitor.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                ' This is field five of six for this body. After the next line, SMSBodyToVisitor
                ' is final for this run.
                setting.SMSMailSettings.SMSBodyToVisitor = setting.SMSMailSettings.SMSBodyToVisitor.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyToVisitor = setting.SMSMailSettings.SMSBodyToVisitor.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))

                ' The reminder SMS body has no counterpart in the host loop.
                setting.SMSMailSettings.SMSBodyRem = setting.SMSMailSettings.SMSBodyRem.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyRem = setting.SMSMailSettings.SMSBodyRem.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyRem = setting.SMSMailSettings.SMSBodyRem.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyRem = setting.SMSMailSettings.SMSBodyRem.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                ' A reminder SMS mentioning "#Dept#" follows whatever list field 2's checkbox and
                ' name box hold at this moment.
                setting.SMSMailSettings.SMSBodyRem = setting.SMSMailSettings.SMSBodyRem.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyRem = setting.SMSMailSettings.SMSBodyRem.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))

                ' The host reminder SMS completes the visitor set: four mail bodies and five SMS
                ' bodies, 54 Replace calls per setting.
                setting.SMSMailSettings.SMSBodyReminderHost = setting.SMSMailSettings.SMSBodyReminderHost.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyReminderHost = setting.SMSMailSettings.SMSBodyReminderHost.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyReminderHost = setting.SMSMailSettings.SMSBodyReminderHost.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyReminderHost = setting.SMSMailSettings.SMSBodyReminderHost.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                ' The last lines of this loop need SMSBodyReminderHost to be non-Nothing, since
                ' Replace is called on it without a check.
                setting.SMSMailSettings.SMSBodyReminderHost = setting.SMSMailSettings.SMSBodyReminderHost.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                setting.SMSMailSettings.SMSBodyReminderHost = setting.SMSMailSettings.SMSBodyReminderHost.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))

                ' Nothing entries in VisitorMessagingSettings are dropped, as in the host loop.
                visitormessagesetting.Add(setting)
            End If
        Next

        ' For alert recipients only the mail MessageBody is rewritten. Their SMS settings are not
        ' touched by this method.
        Dim alertmessagesetting As New MessagingSetting.List()
        ' The alert collection is read and rebuilt in the same way as the host and visitor sets.
        For Each setting As MessagingSetting In GlobalSettings.AlertRecipientMessagingSettings
            ' Inside this check only MailSettings must be present, since this loop does not use
            ' SMSMailSettings.
            If Not setting Is Nothing Then

                ' Six Replace calls per alert setting, one for each field, in the same
                ' text-then-list order as the other message sets.
                setting.MailSettings.MessageBody = setting.MailSettings.MessageBody.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" + txtNameText1.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MessageBody = setting.MailSettings.MessageBody.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" + txtNameText2.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MessageBody = setting.MailSettings.MessageBody.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" + txtNameText3.Text.Replace(" ", "") + "#", ""))
                ' An alert body keeps the same token names as the host and visitor bodies after a
                ' rename, because the same strings are used.
                setting.MailSettings.MessageBody = setting.MailSettings.MessageBody.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" + txtNameList1.Text.Replace(" ", "") + "#", ""))
                setting.MailSettings.MessageBody = setting.MailSettings.MessageBody.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" + txtNameList2.Text.Replace(" ", "") + "#", ""))
                ' List field 3 is the last field for the alert body, so after this line the body
                ' is final for this run.
                setting.MailSettings.MessageBody = setting.MailSettings.MessageBody.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" + txtNameList3.Text.Replace(" ", "") + "#", ""))

                ' Only non-Nothing alert settings reach this Add, so the rebuilt alert list has no
                ' Nothing entries.
                alertmessagesetting.Add(setting)
            End If
        Next

        ' Badge layouts. UDF controls are renamed, or removed when their field is inactive. Every
        ' badge is kept whether or not it has UDF controls.
        Dim BadgeSetting As New BadgeList()
        ' Created once, before the badge loop, and it holds references to the same ControlInfo
        ' objects that stay in each badge's list.
        Dim lstControlInfo As New List(Of ControlInfo)()
        ' The inner For statement resets i to each badge's last index, so no value carries over
        ' from one badge to the next.
        Dim i As Integer = 0
        ' Each badge must have a non-Nothing BadgePrintSetting and ControlInfoList, since Count
        ' and the indexer are used without checks.
        For Each badges As Badge In GlobalSettings.BadgeList
            ' For an empty control list this is -1, so the loop below does not run.
            Dim badge_count As Integer = badges.BadgePrintSetting.ControlInfoList.Count - 1
            ' The loop walks backwards so that RemoveAt(i) only shifts controls that have already
            ' been visited. Going forwards would skip the control after each one removed.
            For i = badge_count To 0 Step -1
                ' Walkthrough: a badge holding [T1, Text, L2] with field T1 inactive. At i = 2, L2
                ' is kept. At i = 1, the Text control is not "udf". At i = 0, T1 is removed. The
                ' badge ends with [Text, L2].
                Dim control As ControlInfo = badges.BadgePrintSetting.ControlInfoList(i)
                ' ToLower makes the match on "udf" ignore case. Controls of any other type are
                ' left as they are. A control whose ControlType is Nothing throws here.
                Select Case control.ControlType.ToLower()
                    ' Only an exact match of the lowercased type counts. "UDF" and "Udf" qualify,
                    ' while " udf" with a space does not.
                    Case "udf"
                        ' On badges the token has no '#' delimiters. It is the name with spaces
                        ' removed plus " Value", so "Car Reg" gives "CarReg Value". Because there
                        ' are no delimiters, an old name of "Reg" also matches inside "CarReg
                        ' Value".
                        If control.ControlID = "UDF_Value_T1" Then
                            ' The rename is applied to text inside ControlInput. "Label: CarReg
                            ' Value" becomes "Label: Vehicle Value" when the field is active, or
                            ' "Label: " when it is inactive.
                            control.ControlInput = control.ControlInput.Replace(_oldtxtf1name.Replace(" ", "") + " Value", If(chkActiveText1.Checked, txtNameText1.Text.Replace(" ", "") + " Value", ""))
                        End If
                        ' The ControlInput text is rewritten before this check, even for a control
                        ' that is then removed.
                        If control.ControlID = "UDF_Value_T1" Then
                            ' The check uses the checkbox state as it is now, not
                            ' _oldchktxtf1name. A field switched off since the last run loses its
                            ' badge control on this run.
                            If Not chkActiveText1.Checked Then
                                ' The six ControlIDs are distinct, so at most one block removes
                                ' index i per pass. A second RemoveAt(i) for the same control
                                ' would delete a different control.
                                badges.BadgePrintSetting.ControlInfoList.RemoveAt(i)
                            Else
                                ' lstControlInfo collects the UDF controls that stay on a badge,
                                ' across all badges.
                                lstControlInfo.Add(control)
                            End If
                        End If

                        ' The same rename-then-keep-or-remove rule applies to text field 2. Each
                        ' block must pair its ControlID with that field's own old name, new name
                        ' and checkbox.
                        If control.ControlID = "UDF_Value_T2" Then
                            ' The match on ControlID is exact and case-sensitive, so
                            ' "udf_value_t2" would pass the "udf" check above but match none of
                            ' the six blocks.
                            control.ControlInput = control.ControlInput.Replace(_oldtxtf2name.Replace(" ", "") + " Value", If(chkActiveText2.Checked, txtNameText2.Text.Replace(" ", "") + " Value", ""))
                        End If
                        ' The removal step again tests the same ControlID, so both steps in this
                        ' block apply to the same control.
                        If control.ControlID = "UDF_Value_T2" Then
                            If Not chkActiveText2.Checked Then
                                ' Removing at i shifts only controls with higher indices, all of
                                ' which have already been visited by this backward loop.
                                badges.BadgePrintSetting.ControlInfoList.RemoveAt(i)
                            Else
                                ' An active T2 control stays in the badge and is also recorded in
                                ' lstControlInfo.
                                lstControlInfo.Add(control)
                            End If
                        End If

                        ' Field T3 follows the same two-step pattern, with its own old name, new
                        ' name and checkbox.
                        If control.ControlID = "UDF_Value_T3" Then
                            control.ControlInput = control.ControlInput.Replace(_oldtxtf3name.Replace(" ", "") + " Value", If(chkActiveText3.Checked, txtNameText3.Text.Replace(" ", "") + " Value", ""))
                        End If
                        ' Within one pass only one of the six ID checks can be true, so the order
                        ' of these blocks does not change the result.
                        If control.ControlID = "UDF_Value_T3" Then
                            If Not chkActiveText3.Checked Then
                                ' Once removed here, the control still sits in the local variable,
                                ' but it is no longer part of the badge's list.
                                badges.BadgePrintSetting.ControlInfoList.RemoveAt(i)
                            Else
                                ' An active T3 control is kept and recorded.
                                lstControlInfo.Add(control)
                            End If
                        End If

                        ' The list fields follow the same rule, with ControlIDs ending in L1 to L3
                        ' rather than T1 to T3.
                        If control.ControlID = "UDF_Value_L1" Then
                            ' List field 1's badge text uses the "Name Value" form, just like the
                            ' text fields, so "Dept Value" becomes "Team Value" after a rename.
                            control.ControlInput = control.ControlInput.Replace(_oldlstf1name.Replace(" ", "") + " Value", If(chkActiveList1.Checked, txtNameList1.Text.Replace(" ", "") + " Value", ""))
                        End If
                        ' The keep-or-remove decision for L1 reads chkActiveList1 only. The name
                        ' box has no bearing on it.
                        If control.ControlID = "UDF_Value_L1" Then
                            If Not chkActiveList1.Checked Then
                                ' The same backward-safe removal as for the text fields.
                                badges.BadgePrintSetting.ControlInfoList.RemoveAt(i)
                            Else
                                ' Kept L1 controls join the same lstControlInfo list as the
                                ' text-field controls.
                                lstControlInfo.Add(control)
                            End If
                        End If

                        ' L2's ControlInput is rewritten using list field 2's stored old name,
                        ' which must be non-Nothing, since Replace is called on it.
                        If control.ControlID = "UDF_Value_L2" Then
                            control.ControlInput = control.ControlInput.Replace(_oldlstf2name.Replace(" ", "") + " Value", If(chkActiveList2.Checked, txtNameList2.Text.Replace(" ", "") + " Value", ""))
                        End If
                        ' As in the other blocks, the rename above has already run before this
                        ' removal check.
                        If control.ControlID = "UDF_Value_L2" Then
                            If Not chkActiveList2.Checked Then
                                ' Removal leaves lower indices untouched, so the next pass, at i -
                                ' 1, reads the intended control.
                                badges.BadgePrintSetting.ControlInfoList.RemoveAt(i)
                            Else
                                ' An active L2 control stays in place at index i.
                                lstControlInfo.Add(control)
                            End If
                        End If

                        ' L3 is the last of the six checks in each pass. After it, the loop moves
                        ' down to i - 1.
                        If control.ControlID = "UDF_Value_L3" Then
                            ' With list field 3 inactive, "Site Value" becomes an empty
                            ' ControlInput just before the control is removed.
                            control.ControlInput = control.ControlInput.Replace(_oldlstf3name.Replace(" ", "") + " Value", If(chkActiveList3.Checked, txtNameList3.Text.Replace(" ", "") + " Value", ""))
                        End If
                        ' This L3 check pairs with the rename above in the same way as the other
                        ' five blocks.
                        If control.ControlID = "UDF_Value_L3" Then
                            If Not chkActiveList3.Checked Then
                                ' This is the last possible removal in a pass, so each pass
                                ' removes at most one control.
                                badges.BadgePrintSetting.ControlInfoList.RemoveAt(i)

                            Else
                                ' The last kept-control case. Controls of other types never reach
                                ' lstControlInfo.
                                lstControlInfo.Add(control)
                            End If
                        End If
                End Select
            Next
            ' The Badge object is the same one held in GlobalSettings.BadgeList, with its control
            ' list already changed in place.
            BadgeSetting.Add(badges)
        Next

        ' The baseline is updated only after every replacement has run. If these lines were moved
        ' earlier, the Replace calls would look for the new name and find nothing. The raw text,
        ' spaces included, is stored, and spaces are stripped each time a token is built.
        _oldtxtf1name = txtNameText1.Text
        ' As with field 1, the unstripped text is stored. "Car Reg" and "CarReg" therefore produce
        ' the same token on the next run.
        _oldtxtf2name = txtNameText2.Text
        ' Field 3's baseline follows the same rule as fields 1 and 2.
        _oldtxtf3name = txtNameText3.Text
        ' List field names get their baselines too, so the next run searches for today's list
        ' names.
        _oldlstf1name = txtNameList1.Text
        ' This baseline must be non-Nothing on the next run, since every token build calls Replace
        ' on it.
        _oldlstf2name = txtNameList2.Text
        ' The last name baseline. All six now match the text boxes exactly.
        _oldlstf3name = txtNameList3.Text

        ' The active states are recorded alongside the names, so both describe what was just
        ' applied.
        _oldchktxtf1name = chkActiveText1.Checked
        ' Each stored checkbox state sits next to its stored name, so a later comparison sees a
        ' matching pair.
        _oldchktxtf2name = chkActiveText2.Checked
        ' Recorded from chkActiveText3 at the same moment as its name baseline.
        _oldchktxtf3name = chkActiveText3.Checked
        ' List field 1's state is stored as it was when its tokens were last applied.
        _oldchklstf1name = chkActiveList1.Checked
        ' List field 2's state, matching the name stored for it above.
        _oldchklstf2name = chkActiveList2.Checked
        ' The last stored state. Names and states now both reflect the run just completed.
        _oldchklstf3name = chkActiveList3.Checked

        ' The collections are reassigned last. If an exception is thrown earlier, the objects
        ' already edited keep their changes, while the collections and the _old*name baseline stay
        ' as they were.
        GlobalSettings.LocationVisitorScreen = LocationVisitorSetting

        ' Each assignment replaces the whole collection with the rebuilt list of the same setting
        ' objects, now without Nothing entries.
        GlobalSettings.HostMessagingSettings = hostmessagesetting
        ' The visitor collection now holds the same visitor objects, already rewritten in place.
        GlobalSettings.VisitorMessagingSettings = visitormessagesetting
        ' The alert collection is replaced by its rebuilt list, whose entries kept their mail body
        ' edits.
        GlobalSettings.AlertRecipientMessagingSettings = alertmessagesetting
        ' BadgeList keeps every badge in its original order. Each carries the controls left after
        ' removals, for example [Text, L2] from the walkthrough above.
        GlobalSettings.BadgeList = BadgeSetting
    End Sub

End Class
