' Applies the current language's texts to the main form. Most controls carry a lookup key in
' AccessibleDescription for their caption and another in AccessibleName for their tooltip, and
' these are resolved through GetLangText. After the text is set, rows of labels, buttons and radio
' buttons are repositioned by chaining each control's Left from the previous control's Left plus
' Width. The language menu is rebuilt with fixed native names, and the entry matching
' My.Settings.lang is checked. Picking another language stores its code, loads that language's XML
' into xdL and xeL, and runs LoadLangText again.
Imports TSSFL.UIControl

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text is assigned before each block of Left and Width arithmetic that depends on it. The
    ''' click handler calls this again after a different language file has been loaded.
    ''' </summary>
    Private Sub LoadLangText()

        ' When startPath does not end in "Debug", any statement that throws is skipped and the
        ' next one runs, so one failing step does not stop the rest of the relabelling. When it
        ' does end in "Debug", errors propagate.
        If Not startPath Like "*Debug" Then On Error Resume Next

        tsmiAbout.Text = GetLangText("about") + "Auto Mail Sender™ Standard Edition"
        ' These two calls run before tsmiMacro's entries are relabelled further down.
        Call DataService.LoadSignsMain()
        Call DataService.LoadMacrosMenu("Main")

        ' A key that is Nothing or empty leaves that property unchanged. The Nothing test has to
        ' come first, because reading Length on Nothing would throw.
        For Each i In ts.Items
            If TypeOf i Is ToolStripButton Then
                With CType(i, ToolStripButton)
                    If .AccessibleDescription IsNot Nothing Then
                        If .AccessibleDescription.Length > 0 Then
                            .Text = GetLangText(.AccessibleDescription)
                        End If
                    End If
                    If .AccessibleName IsNot Nothing Then
                        If .AccessibleName.Length > 0 Then
                            .ToolTipText = GetLangText(.AccessibleName)
                        End If
                    End If
                End With
            End If
            If TypeOf i Is ToolStripDropDownButton Then
                With CType(i, ToolStripDropDownButton)
                    If .AccessibleDescription IsNot Nothing Then
                        If .AccessibleDescription.Length > 0 Then
                            .Text = GetLangText(.AccessibleDescription)
                        End If
                    End If
                    If .AccessibleName IsNot Nothing Then
                        If .AccessibleName.Length > 0 Then
                            .ToolTipText = GetLangText(.AccessibleName)
                        End If
                    End If
                    ' Only the first level of drop-down entries is visited, so submenus nested
                    ' inside these entries keep their current text.
                    For Each j In .DropDownItems
                        If TypeOf j Is ToolStripMenuItem Then
                            With CType(j, ToolStripMenuItem)
                                If .AccessibleDescription IsNot Nothing Then
                                    If .AccessibleDescription.Length > 0 Then
                                        .Text = GetLangText(.AccessibleDescription)
                                    End If
                                End If
                                If .AccessibleName IsNot Nothing Then
                                    If .AccessibleName.Length > 0 Then
                                        .ToolTipText = GetLangText(.AccessibleName)
                                    End If
                                End If
                            End With
                        End If
                    Next
                End With
            End If
        Next
        ' Every entry in tsmiMacro is relabelled from its AccessibleDescription, with no check for
        ' an empty key as the loops above have.
        For Each i As ToolStripMenuItem In tsmiMacro.DropDownItems
            With i
                .Text = GetLangText(.AccessibleDescription)
            End With
        Next

        Me.lTL.Text = GetLangText(lTL.AccessibleDescription)
        Me.tt.SetToolTip(Me.bAdd, GetLangText(Me.bAdd.AccessibleName))
        Me.tt.SetToolTip(Me.bRename, GetLangText(Me.bRename.AccessibleName))
        Me.tt.SetToolTip(Me.bRemove, GetLangText(Me.bRemove.AccessibleName))
        ' bAdd starts one pixel past the label's right edge, and the next buttons abut each other.
        ' For example, with lTL at Left 10 and Width 60, bAdd.Left becomes 71; if bAdd is 24 wide,
        ' bRename.Left becomes 95.
        Me.bAdd.Left = Me.lTL.Left + Me.lTL.Width + 1
        Me.bRename.Left = Me.bAdd.Left + Me.bAdd.Width
        Me.bRemove.Left = Me.bRename.Left + Me.bRename.Width
        Me.lSche.Text = GetLangText(lSche.AccessibleDescription)
        Me.tt.SetToolTip(Me.bAddS, GetLangText(Me.bAddS.AccessibleName))
        Me.tt.SetToolTip(Me.bDelS, GetLangText(Me.bDelS.AccessibleName))
        Me.tt.SetToolTip(Me.bClsS, GetLangText(Me.bClsS.AccessibleName))
        Me.bAddS.Left = Me.lSche.Left + Me.lSche.Width + 1
        Me.bDelS.Left = Me.bAddS.Left + Me.bAddS.Width
        Me.bClsS.Left = Me.bDelS.Left + Me.bDelS.Width
        Me.lQueue.Text = GetLangText(Me.lQueue.AccessibleDescription)
        Me.tt.SetToolTip(Me.bDelQ, GetLangText(Me.bDelQ.AccessibleName))
        Me.tt.SetToolTip(Me.bClsQ, GetLangText(Me.bClsQ.AccessibleName))
        Me.bDelQ.Left = Me.lQueue.Left + Me.lQueue.Width + 1
        Me.bClsQ.Left = Me.bDelQ.Left + Me.bDelQ.Width

        ' Children of pHeader are relabelled. A child that is a Panel also has its own children
        ' relabelled, one level deep only.
        For Each i As Control In Me.pHeader.Controls
            If i.AccessibleDescription IsNot Nothing Then
                If i.AccessibleDescription.Length > 0 Then
                    i.Text = GetLangText(i.AccessibleDescription)
                End If
            End If
            If i.AccessibleName IsNot Nothing Then
                If i.AccessibleName.Length > 0 Then
                    Me.tt.SetToolTip(i, GetLangText(i.AccessibleName))
                End If
            End If
            If TypeOf i Is Panel Then
                For Each j In i.Controls
                    If j.AccessibleDescription IsNot Nothing Then
                        If j.AccessibleDescription.Length > 0 Then
                            j.Text = GetLangText(j.AccessibleDescription)
                        End If
                    End If
                    If j.AccessibleName IsNot Nothing Then
                        If j.AccessibleName.Length > 0 Then
                            Me.tt.SetToolTip(j, GetLangText(j.AccessibleName))
                        End If
                    End If
                Next
            End If
        Next

        ' Each radio button is placed 4 pixels after the one before it. The type panel's width is
        ' set to the right edge of its last radio button. Both alternative button panels then take
        ' the same Left, one pixel past that panel, so whichever is shown sits in the same spot.
        ' The CC and BCC rows repeat this pattern.
        Me.rbRecs.Left = Me.rbFile.Left + Me.rbFile.Width + 4
        Me.pToType.Width = Me.rbRecs.Left + Me.rbRecs.Width
        Me.pUseFileButtons.Left = Me.pToType.Left + Me.pToType.Width + 1
        Me.pInputRecButtons.Left = Me.pToType.Left + Me.pToType.Width + 1
        Me.rbRecsCC.Left = Me.rbFileCC.Left + Me.rbFileCC.Width + 4
        Me.pCCType.Width = Me.rbRecsCC.Left + Me.rbRecsCC.Width
        Me.pUseFileButtonsCC.Left = Me.pCCType.Left + Me.pCCType.Width + 1
        Me.pInputRecButtonsCC.Left = Me.pCCType.Left + Me.pCCType.Width + 1
        Me.rbRecsBCC.Left = Me.rbFileBCC.Left + Me.rbFileBCC.Width + 4
        Me.pBCCType.Width = Me.rbRecsBCC.Left + Me.rbRecsBCC.Width
        Me.pUseFileButtonsBCC.Left = Me.pBCCType.Left + Me.pBCCType.Width + 1
        Me.pInputRecButtonsBCC.Left = Me.pBCCType.Left + Me.pBCCType.Width + 1
        ' The format, priority and date radio buttons use the same 4-pixel spacing, measured from
        ' their translated widths.
        Me.rbRich.Left = Me.rbPlain.Left + Me.rbPlain.Width + 4
        Me.rbNormal.Left = Me.rbHigh.Left + Me.rbHigh.Width + 4
        Me.rbLow.Left = Me.rbNormal.Left + Me.rbNormal.Width + 4
        Me.rbActual.Left = Me.lDT.Left + Me.lDT.Width + 4
        Me.rbCustom.Left = Me.rbActual.Left + Me.rbActual.Width + 4
        Me.pAtts.Left = Me.lAtts.Left + Me.lAtts.Width + 1

        Me.tpDesign.Text = GetLangText(Me.tpDesign.AccessibleDescription)
        Me.tpSource.Text = GetLangText(Me.tpSource.AccessibleDescription)
        Me.tpPreview.Text = GetLangText(Me.tpPreview.AccessibleDescription)

        ' Only captions are set in pColor, and only tooltips in pHTMLToolbar.
        For Each i As Control In Me.pColor.Controls
            If i.AccessibleDescription IsNot Nothing Then
                If i.AccessibleDescription.Length > 0 Then
                    i.Text = GetLangText(i.AccessibleDescription)
                End If
            End If
        Next
        For Each i As Control In Me.pHTMLToolbar.Controls
            If i.AccessibleName IsNot Nothing Then
                If i.AccessibleName.Length > 0 Then
                    Me.tt.SetToolTip(i, GetLangText(i.AccessibleName))
                End If
            End If
        Next

        ' Only ToolStripMenuItem entries of the context menu are relabelled. Other item types are
        ' passed over.
        For Each i In cms.Items
            If TypeOf i Is ToolStripMenuItem Then
                With CType(i, ToolStripMenuItem)
                    If .AccessibleDescription IsNot Nothing Then
                        If .AccessibleDescription.Length > 0 Then
                            .Text = GetLangText(.AccessibleDescription)
                        End If
                    End If
                End With
            End If
        Next

        chType.Text = GetLangText("type")
        ' The old header texts are read before they are overwritten to find which column shows a
        ' sort arrow. If neither chTime nor chRepeat has one, column stays 0. If both have one,
        ' chRepeat's check runs last, so column becomes 2.
        Dim column As Integer
        If chTime.Text.Contains("▲") OrElse chTime.Text.Contains("▼") Then
            column = 1
        End If
        chTime.Text = GetLangText("time2")
        If chRepeat.Text.Contains("▲") OrElse chRepeat.Text.Contains("▼") Then
            column = 2
        End If
        chRepeat.Text = GetLangText("repeat")
        chTemp.Text = GetLangText("temp")
        chSTime.Text = GetLangText("sche")
        ' The arrow is appended to the freshly translated header. For example, if chRepeat read
        ' "Repeat ▼" and Sorting is Ascending, column 2 gets its new text plus " ▲". Any Sorting
        ' other than Ascending gets " ▼".
        If Me.tlvSche.Sorting = Windows.Forms.SortOrder.Ascending Then
            With Me.tlvSche.Columns(column)
                .Text = .Text + " ▲"
            End With
        Else
            With Me.tlvSche.Columns(column)
                .Text = .Text + " ▼"
            End With
        End If

        ' The menu is cleared and rebuilt on every call. Its language names are literals rather
        ' than looked-up texts, so they read the same in every language. The comparisons below and
        ' in the click handler rely on exactly these strings.
        With Me.tsddbLang
            .DropDownItems.Clear()
            .DropDownItems.Add("Deutsch")
            .DropDownItems.Add("English")
            .DropDownItems.Add("Español")
            .DropDownItems.Add("Français")
            .DropDownItems.Add("Nederlands")
            .DropDownItems.Add("Português (Brasil)")
            .DropDownItems.Add("Slovenščina")
            .DropDownItems.Add("Türkçe")
            .DropDownItems.Add("Беларуская")
            .DropDownItems.Add("Русский")
            .DropDownItems.Add("简体中文")
            .DropDownItems.Add("繁體中文")
            .DropDownItems.Add("हिंदी")
            .DropDownItems.Add("日本語")
            .DropDownItems.Add("한국어")
            .DropDownItems.Add("-")
            ' The click handler finds this entry by comparing with GetLangText("free_key") again. The
            ' entry's text and that comparison must come from the same language.
            .DropDownItems.Add(GetLangText("free_key"))
        End With
        ' Exit For stops at the first match, and the menu was just rebuilt, so at most one
        ' language entry is checked. If the stored code matches none of the fifteen pairs, English
        ' is checked instead, and My.Settings.lang is left unchanged.
        Dim langChecked As Boolean
        For Each i In tsddbLang.DropDownItems
            If TypeOf i Is ToolStripMenuItem Then
                With CType(i, ToolStripMenuItem)
                    If (My.Settings.lang = "de" AndAlso .Text = "Deutsch") OrElse
                       (My.Settings.lang = "es" AndAlso .Text = "Español") OrElse
                       (My.Settings.lang = "en" AndAlso .Text = "English") OrElse
                       (My.Settings.lang = "ru" AndAlso .Text = "Русский") OrElse
                       (My.Settings.lang = "be" AndAlso .Text = "Беларуская") OrElse
                       (My.Settings.lang = "nl" AndAlso .Text = "Nederlands") OrElse
                       (My.Settings.lang = "fr" AndAlso .Text = "Français") OrElse
                       (My.Settings.lang = "tr" AndAlso .Text = "Türkçe") OrElse
                       (My.Settings.lang = "sl" AndAlso .Text = "Slovenščina") OrElse
                       (My.Settings.lang = "hi" AndAlso .Text = "हिंदी") OrElse
                       (My.Settings.lang = "pt_br" AndAlso .Text = "Português (Brasil)") OrElse
                       (My.Settings.lang = "sc" AndAlso .Text = "简体中文") OrElse
                       (My.Settings.lang = "ja" AndAlso .Text = "日本語") OrElse
                       (My.Settings.lang = "ko" AndAlso .Text = "한국어") OrElse
                    (My.Settings.lang = "tc" AndAlso .Text = "繁體中文") Then
                        .Checked = True
                        langChecked = True
                        Exit For
                    End If
                End With
            End If
        Next
        If Not langChecked Then
            For Each i In tsddbLang.DropDownItems
                If TypeOf i Is ToolStripMenuItem Then
                    With CType(i, ToolStripMenuItem)
                        If .Text = "English" Then
                            .Checked = True
                            Exit For
                        End If
                    End With
                End If
            Next
        End If

        ' The template list and the selected template are reloaded only after all texts and
        ' positions are set. The template file name is tPath, the selected item's text and
        ' ".amsse" joined together.
        Call LoadTemps()
        If Me.tlvTemps.SelectedItems.Count > 0 Then Call DataService.LoadTemplate(tPath + Me.tlvTemps.SelectedItems(0).Text + ".amsse")
        ' As after a load through tlvTemps, the load itself is no edit.
        templateChanged = False
    End Sub

    ''' <summary>
    ''' Maps a clicked native language name to its stored code, saves the settings, and relabels the
    ''' form only when the code actually changed.
    ''' </summary>
    Private Sub tsddbLang_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tsddbLang.DropDownItemClicked
        If Not startPath Like "*Debug" Then On Error Resume Next

        tsddbLang.HideDropDown()

        ' previousLang decides whether a reload is needed. Clicking the already-active language,
        ' or the free_key entry, saves the settings but triggers no reload.
        Dim previousLang As String = My.Settings.lang
        Select Case e.ClickedItem.Text
            Case "Deutsch"
                My.Settings.lang = "de"
            Case "Español"
                My.Settings.lang = "es"
            Case "Беларуская"
                My.Settings.lang = "be"
            Case "English"
                My.Settings.lang = "en"
            Case "Français"
                My.Settings.lang = "fr"
            Case "Türkçe"
                My.Settings.lang = "tr"
            Case "Русский"
                My.Settings.lang = "ru"
            Case "Nederlands"
                My.Settings.lang = "nl"
            Case "हिंदी"
                My.Settings.lang = "hi"
            Case "Slovenščina"
                My.Settings.lang = "sl"
            Case "Português (Brasil)"
                My.Settings.lang = "pt_br"
            Case "简体中文"
                My.Settings.lang = "sc"
            Case "繁體中文"
                My.Settings.lang = "tc"
            Case "日本語"
                My.Settings.lang = "ja"
            Case "한국어"
                My.Settings.lang = "ko"
            ' GetLangText is evaluated at click time, in the still-current language, the same way the
            ' menu entry was labelled. This entry opens My.Settings.u_translate and leaves the
            ' language as it was.
            Case GetLangText("free_key")
                Call OpenRes(My.Settings.u_translate)
        End Select
        ' The settings are saved on every click, whether or not the language changed.
        My.Settings.Save()

        If previousLang <> My.Settings.lang Then
            ' For example, switching from "en" to "de" loads startPath plus "\langs\de.xml", takes
            ' its LANG_TEXT element into xeL, and only then calls LoadLangText, so the relabelling
            ' runs after the new document is in place.
            xdL.Load(startPath + "\langs\" + My.Settings.lang + ".xml")
            xeL = xdL("LANG_TEXT")
            Call LoadLangText()
        End If
    End Sub
End Class
