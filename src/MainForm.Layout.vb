Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Lays out every control with fixed values; each call names one control, and a slot passed "-"
    ''' gets no number from this method.
    ''' </summary>
    Private Sub InitializeControls()
        ' A call made while a layout pass is running returns here without doing anything, so the
        ' two passes never interleave.
        If _isLoadingPages Then Exit Sub
        _isLoadingPages = True
        ' FontLabel receives only font values; all four geometry slots are passed "-".
        SetControlGeometry(FontLabel, "-", "-", "-", "-", "MS UI Gothic", 9, "R")
        SetControlGeometry(LabelHeader, 288, 0, 408, 16, "-", "-", "-")
        SetControlGeometry(ScrollBarLevel, 384, 320, 384, 32, "-", "-", "-")
        SetControlGeometry(LabelTitle, 904, 440, 272, 8, "-", "-", "-")
        ' ButtonApply sits at x 912; the other three buttons of this height sit at x 1632.
        SetControlGeometry(ButtonApply, 912, 40, 56, 24, "-", "-", "-")
        ' ButtonCancel, ButtonBrowse, ButtonSave and ButtonClose sit at y 40, 64, 88 and 112. Each
        ' is 24 high, so they touch with no gap, and a taller button would overlap the next.
        SetControlGeometry(ButtonCancel, 1632, 40, 56, 24, "-", "-", "-")
        SetControlGeometry(PanelMain, 800, 352, 106, 216, "MS UI Gothic", 9, "R")
        ' These options are 24 apart in y, from 32 (H) up to 200 (A); the calls list them bottom
        ' to top, and reordering the calls does not move them.
        SetControlGeometry(RadioOptionA, 8, 200, 86, 16, "-", "-", "-")
        SetControlGeometry(RadioOptionB, 8, 176, 71, 16, "-", "-", "-")
        SetControlGeometry(LabelStatus, 8, 8, 72, 12, "-", "-", "-")
        SetControlGeometry(RadioOptionC, 8, 152, 47, 16, "-", "-", "-")
        SetControlGeometry(RadioOptionD, 8, 128, 71, 16, "-", "-", "-")
        SetControlGeometry(RadioOptionE, 8, 104, 71, 16, "-", "-", "-")
        SetControlGeometry(RadioOptionF, 8, 80, 59, 16, "-", "-", "-")
        SetControlGeometry(RadioOptionG, 8, 56, 57, 16, "-", "-", "-")
        SetControlGeometry(RadioOptionH, 8, 32, 60, 16, "-", "-", "-")
        SetControlGeometry(ButtonBrowse, 1632, 64, 56, 24, "-", "-", "-")
        SetControlGeometry(ButtonSave, 1632, 88, 56, 24, "-", "-", "-")
        SetControlGeometry(ButtonClose, 1632, 112, 56, 24, "-", "-", "-")
        ' Menu entries and separators get only width and height here; the two position slots are
        ' passed "-".
        SetControlGeometry(MenuFile, "-", "-", 366, 34, "-", "-", "-")
        SetControlGeometry(MenuOpen, "-", "-", 366, 34, "-", "-", "-")
        SetControlGeometry(MenuSaveAs, "-", "-", 366, 34, "-", "-", "-")
        SetControlGeometry(MenuExit, "-", "-", 366, 34, "-", "-", "-")
        SetControlGeometry(ContextMenuMain, "-", "-", 367, 140, "メイリオ", 15, "-")

        ' PictureBoxCanvas and ImageBox02 get the same bounds (0, 360, 776 x 176); change both
        ' together or they stop covering each other.
        SetControlGeometry(PictureBoxCanvas, 0, 360, 776, 176, "-", "-", "-")
        SetControlGeometry(ImageBox02, 0, 360, 776, 176, "-", "-", "-")
        SetControlGeometry(ScrollBarZoom, 384, 536, 384, 32, "-", "-", "-")
        SetControlGeometry(LabelInfo, 784, 352, 16, 216, "-", "-", "-")
        SetControlGeometry(PictureBoxPreview, 0, 96, 776, 224, "-", "-", "-")
        SetControlGeometry(ContextMenuPreview, "-", "-", 407, 510, "メイリオ", 15, "-")
        SetControlGeometry(MenuEdit, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(MenuView, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(MenuOptions, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(SeparatorFirst, "-", "-", 403, 6, "-", "-", "-")
        SetControlGeometry(MenuUndo, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(MenuRedo, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(MenuCut, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(MenuCopy, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(SeparatorSecond, "-", "-", 403, 6, "-", "-", "-")
        SetControlGeometry(MenuPaste, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(MenuSelectAll, "-", "-", 246, 34, "-", "-", "-")
        SetControlGeometry(MenuFind, "-", "-", 246, 34, "-", "-", "-")
        SetControlGeometry(MenuReplace, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(MenuHelp, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(MenuAbout, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(SeparatorThird, "-", "-", 403, 6, "-", "-", "-")
        SetControlGeometry(MenuSettings, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(MenuTools, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(SeparatorFourth, "-", "-", 403, 6, "-", "-", "-")
        SetControlGeometry(MenuWindow, "-", "-", 406, 34, "-", "-", "-")

        SetControlGeometry(TextBoxInput, 0, 328, 520, 96, "-", "-", "-")
        SetControlGeometry(TextBoxOutput, 1088, 344, 520, 168, "-", "-", "-")
        SetControlGeometry(MenuRecent, "-", "-", 366, 34, "-", "-", "-")
        SetControlGeometry(MenuExport, "-", "-", 172, 22, "-", "-", "-")
        SetControlGeometry(MenuImport, "-", "-", 172, 22, "-", "-", "-")
        SetControlGeometry(RadioOptionI, 8, 32, 84, 16, "-", "-", "-")
        SetControlGeometry(RadioOptionJ, 8, 104, 69, 16, "-", "-", "-")
        SetControlGeometry(RadioOptionK, 8, 128, 59, 16, "-", "-", "-")
        SetControlGeometry(RadioOptionL, 8, 152, 71, 16, "-", "-", "-")
        SetControlGeometry(RadioOptionM, 8, 176, 71, 16, "-", "-", "-")
        SetControlGeometry(RadioOptionN, 8, 200, 47, 16, "-", "-", "-")
        SetControlGeometry(LabelHint, 8, 8, 72, 12, "-", "-", "-")
        SetControlGeometry(RadioOptionO, 8, 224, 71, 16, "-", "-", "-")

        SetControlGeometry(PanelDetails, 800, 32, 106, 322, "MS UI Gothic", 9, "R")
        SetControlGeometry(ChoiceRadioButton, 8, 296, 67, 16, "-", "-", "-")
        ' Together with ChoiceRadioButton at y 296, the step of 24 carries on past O at 224: P at
        ' 248 and R at 272.
        SetControlGeometry(RadioOptionP, 8, 248, 66, 16, "-", "-", "-")
        SetControlGeometry(RadioOptionQ, 8, 56, 59, 16, "-", "-", "-")
        SetControlGeometry(RadioOptionR, 8, 272, 86, 16, "-", "-", "-")
        SetControlGeometry(RadioOptionS, 8, 80, 78, 16, "-", "-", "-")
        SetControlGeometry(LabelFooter, 880, 24, 38, 12, "-", "-", "-")
        SetControlGeometry(InfoLabel, 784, 32, 16, 312, "-", "-", "-")
        SetControlGeometry(OptionCheckBox01, 16, 40, 59, 20, "-", "-", "-")
        SetControlGeometry(OptionCheckBox02, 16, 16, 106, 20, "-", "-", "-")
        SetControlGeometry(OptionCheckBox03, 16, 64, 113, 20, "-", "-", "-")
        SetControlGeometry(OptionCheckBox04, 160, 40, 186, 20, "-", "-", "-")
        SetControlGeometry(OptionCheckBox05, 160, 16, 178, 20, "-", "-", "-")
        SetControlGeometry(OptionCheckBox06, 352, 16, 145, 20, "-", "-", "-")
        SetControlGeometry(OptionCheckBox07, 488, 72, 149, 20, "-", "-", "-")

        SetControlGeometry(TitleLabel01, 8, 0, 264, 24, "MS UI Gothic", 9, "R")
        SetControlGeometry(ContentPanel01, 0, 8, 776, 88, "MS UI Gothic", 12, "R")

        SetControlGeometry(ContentPanel04, 496, 8, 272, 64, "-", "-", "-")

        ' These buttons share y 24 and height 40 and run left to right: 32-104, 112-184 and
        ' 192-272, with 8 between each.
        SetControlGeometry(ActionButton03, 192, 24, 80, 40, "MS UI Gothic", 11, "R")
        SetControlGeometry(ActionButton02, 112, 24, 72, 40, "-", "-", "-")
        SetControlGeometry(ActionButton01, 32, 24, 72, 40, "MS UI Gothic", 9, "R")
        SetControlGeometry(ValueTrackBar, 272, 64, 80, 24, "-", "-", "-")
        SetControlGeometry(ActionButton06, 280, 64, 64, 24, "-", "-", "-")
        SetControlGeometry(OptionCheckBox08, 352, 64, 131, 20, "-", "-", "-")
        SetControlGeometry(OptionCheckBox09, 160, 64, 113, 20, "-", "-", "-")
        SetControlGeometry(OptionCheckBox10, 352, 40, 138, 20, "-", "-", "-")
        SetControlGeometry(OptionCheckBox11, 80, 40, 75, 20, "-", "-", "-")
        SetControlGeometry(TitleLabel02, 16, 328, 153, 16, "MS UI Gothic", 12, "R")
        SetControlGeometry(TitleLabel03, 8, 8, 89, 20, "-", "-", "-")
        SetControlGeometry(SelectionComboBox01, 96, 8, 104, 28, "-", "-", "-")
        SetControlGeometry(TitleLabel04, 8, 48, 85, 20, "-", "-", "-")
        SetControlGeometry(TitleLabel05, 8, 80, 69, 20, "-", "-", "-")
        SetControlGeometry(TitleLabel06, 8, 192, 89, 20, "-", "-", "-")
        SetControlGeometry(TitleLabel07, 8, 256, 49, 20, "-", "-", "-")
        SetControlGeometry(TitleLabel08, 8, 288, 89, 20, "-", "-", "-")
        SetControlGeometry(TitleLabel09, 8, 120, 69, 20, "-", "-", "-")
        ' The text boxes end at x 384 (104 + 280). Their labels start at x 8 and are at most 89
        ' wide, so they end by x 97, before the boxes begin at 104.
        SetControlGeometry(InputTextBox01, 104, 48, 280, 27, "-", "-", "-")
        SetControlGeometry(InputTextBox02, 104, 80, 280, 27, "-", "-", "-")
        SetControlGeometry(InputTextBox03, 104, 120, 280, 27, "-", "-", "-")
        SetControlGeometry(NumberInput01, 104, 192, 64, 27, "-", "-", "-")

        ' This row at y 192 and the one at y 224 share columns: 104-168, 176-216, a 24-wide label
        ' at 224-248, 256-320 and 328-368. Each gap is 8, so widening one box means moving the
        ' rest of its row and the matching box in the other row.
        SetControlGeometry(NumberInput02, 176, 192, 40, 27, "-", "-", "-")
        SetControlGeometry(NumberInput03, 256, 192, 64, 27, "-", "-", "-")
        SetControlGeometry(NumberInput04, 328, 192, 40, 27, "-", "-", "-")

        SetControlGeometry(NumberInput05, 104, 256, 48, 27, "-", "-", "-")
        SetControlGeometry(NumberInput06, 104, 288, 48, 27, "-", "-", "-")

        SetControlGeometry(TitleLabel10, 224, 192, 24, 23, "-", "-", "-")
        SetControlGeometry(TitleLabel11, 8, 224, 89, 20, "-", "-", "-")
        SetControlGeometry(NumberInput07, 104, 224, 64, 27, "-", "-", "-")
        SetControlGeometry(NumberInput08, 176, 224, 40, 27, "-", "-", "-")
        SetControlGeometry(NumberInput09, 256, 224, 64, 27, "-", "-", "-")
        SetControlGeometry(NumberInput10, 328, 224, 40, 27, "-", "-", "-")
        SetControlGeometry(TitleLabel12, 224, 224, 24, 23, "-", "-", "-")

        SetControlGeometry(TitleLabel13, 208, 16, 192, 32, "MS UI Gothic", 10, "R")
        SetControlGeometry(ActionButton04, 240, 256, 128, 56, "-", "-", "-")

        SetControlGeometry(TitleLabel14, 8, 152, 80, 20, "-", "-", "-")
        SetControlGeometry(InputTextBox04, 104, 152, 280, 27, "-", "-", "-")
        SetControlGeometry(ContentPanel02, 32, 128, 408, 328, "MS UI Gothic", 15, "R")
        SetControlGeometry(TitleLabel15, 16, 544, 125, 16, "MS UI Gothic", 12, "R")
        SetControlGeometry(ImageBox01, 904, 64, 56, 56, "-", "-", "-")

        SetControlGeometry(ContentPanel03, 0, 0, 784, 576, "-", "-", "-")
        SetControlGeometry(OptionCheckBox12, 704, 0, 78, 17, "MS UI Gothic", 11, "R")

        SetControlGeometry(ContextMenu, "-", "-", 425, 344, "メイリオ", 15, "-")
        SetControlGeometry(SelectionComboBox02, 280, 540, 104, 28, "MS UI Gothic", 15, "R")
        SetControlGeometry(ActionButton05, 736, 576, 32, 23, "-", "-", "-")
        SetControlGeometry(TitleLabel16, 800, 0, 352, 568, "-", "-", "-")
        SetControlGeometry(TitleLabel17, 1024, 0, 16, 568, "-", "-", "-")
        SetControlGeometry(HintLabel, 280, 57, 32, 11, "MS UI Gothic", 7, "R")

        ' Cleared only after the last control, so the next call runs the full layout again.
        _isLoadingPages = False
    End Sub
End Class
