' Lays out the form by hand: InitializeControls gives each control fixed numbers through
' SetControlGeometry, one call per control. The four numbers are x, y, width and height. Some
' calls also pass a font name, a size and a style, and "-" stands in any slot a call leaves to the
' control. No value is worked out from another, so controls that line up or touch must be kept in
' step by hand. A flag held by the form stops the layout from being started again while it is
' still running.
Partial Public Class MainForm
    Inherits Form

    Private Sub InitializeControls()
        ' _isLayingOutControls guards against nesting: a call that arrives while the calls below
        ' are still running returns at once instead of starting the layout over.
        If _isLayingOutControls Then Exit Sub
        _isLayingOutControls = True
        ' FontLabel gets only a font, and every position and size is "-", while the context menus
        ' further down pass only width, height and a font.
        SetControlGeometry(FontLabel, "-", "-", "-", "-", "MS UI Gothic", 9, "R")
        SetControlGeometry(Label動き検索, 288, 0, 408, 16, "-", "-", "-")
        SetControlGeometry(HScrollBarLinkX, 384, 320, 384, 32, "-", "-", "-")
        SetControlGeometry(Label消し幅, 904, 440, 272, 8, "-", "-", "-")
        ' Buttonフォルダ sits at x 912; the other three buttons of this height sit at x 1632.
        SetControlGeometry(Buttonフォルダ, 912, 40, 56, 24, "-", "-", "-")
        ' Buttonファイル, Button拡張子, Button作成日時 and Button更新日時 sit at y 40, 64, 88 and 112. Each
        ' is 24 high, so they touch with no gap, and a taller button would overlap the next.
        SetControlGeometry(Buttonファイル, 1632, 40, 56, 24, "-", "-", "-")
        ' PanelFile is 216 high, the same as Label動き, which sits at x 784 with width 16 and so
        ' ends at 800, where this panel begins.
        SetControlGeometry(PanelFile, 800, 352, 106, 216, "MS UI Gothic", 9, "R")
        ' The sort radio buttons step by 24 from RadioButtonフォルダ at y 32 down to this one at 200,
        ' and its bottom, 200 + 16 = 216, equals PanelFile's height exactly.
        SetControlGeometry(RadioButtonファイルサイズ, 8, 200, 86, 16, "-", "-", "-")
        SetControlGeometry(RadioButton重複数, 8, 176, 71, 16, "-", "-", "-")
        SetControlGeometry(Label並べ替え規則, 8, 8, 72, 12, "-", "-", "-")
        SetControlGeometry(RadioButton階層, 8, 152, 47, 16, "-", "-", "-")
        SetControlGeometry(RadioButton更新日時, 8, 128, 71, 16, "-", "-", "-")
        SetControlGeometry(RadioButton作成日時, 8, 104, 71, 16, "-", "-", "-")
        SetControlGeometry(RadioButton拡張子, 8, 80, 59, 16, "-", "-", "-")
        SetControlGeometry(RadioButtonファイル, 8, 56, 57, 16, "-", "-", "-")
        SetControlGeometry(RadioButtonフォルダ, 8, 32, 60, 16, "-", "-", "-")
        SetControlGeometry(Button拡張子, 1632, 64, 56, 24, "-", "-", "-")
        SetControlGeometry(Button作成日時, 1632, 88, 56, 24, "-", "-", "-")
        SetControlGeometry(Button更新日時, 1632, 112, 56, 24, "-", "-", "-")
        ' The file menu items are 366 wide, one less than ContextMenuStripFile's 367; the link
        ' menu keeps the same relation with 406 against 407, and its separators are 403.
        SetControlGeometry(ToolStripMenuItemFファイル名, "-", "-", 366, 34, "-", "-", "-")
        SetControlGeometry(ToolStripMenuItemFファイルのあるフォルダを開く, "-", "-", 366, 34, "-", "-", "-")
        SetControlGeometry(ToolStripMenuItemFファイルを開く, "-", "-", 366, 34, "-", "-", "-")
        SetControlGeometry(ToolStripMenuItemFファイルの詳細情報, "-", "-", 366, 34, "-", "-", "-")
        SetControlGeometry(ContextMenuStripFile, "-", "-", 367, 140, "メイリオ", 15, "-")

        ' PictureBoxFile and PictureBoxIcon get the same bounds (0, 360, 776 x 176); change both
        ' together or they stop covering each other.
        SetControlGeometry(PictureBoxFile, 0, 360, 776, 176, "-", "-", "-")
        SetControlGeometry(PictureBoxIcon, 0, 360, 776, 176, "-", "-", "-")
        ' HScrollBarFileX starts at y 536, which is 360 + 176, the bottom of PictureBoxFile, and
        ' spans x 384 to 768 under its 776 width; HScrollBarLinkX does the same under
        ' PictureBoxLink at 96 + 224 = 320.
        SetControlGeometry(HScrollBarFileX, 384, 536, 384, 32, "-", "-", "-")
        SetControlGeometry(Label動き, 784, 352, 16, 216, "-", "-", "-")
        SetControlGeometry(PictureBoxLink, 0, 96, 776, 224, "-", "-", "-")
        SetControlGeometry(ContextMenuStripLink, "-", "-", 407, 510, "メイリオ", 15, "-")
        SetControlGeometry(ToolStripMenuItemリンク名, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(ToolStripMenuItemファイル名, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(リンク詳細情報ToolStripMenuItem, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(SeparatorFirst, "-", "-", 403, 6, "-", "-", "-")
        SetControlGeometry(ToolStripMenuItemリンクフォルダを開く, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(ToolStripMenuItemファイルフォルダを開く, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(ToolStripMenuItemファイルの詳細情報, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(ToolStripMenuItemファイルを開く, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(SeparatorSecond, "-", "-", 403, 6, "-", "-", "-")
        SetControlGeometry(ToolStripMenuItem同じリンク先のものを, "-", "-", 406, 34, "-", "-", "-")
        ' These two items are sized on their own, 246 wide against 406 for the rest of the link
        ' menu, as ToolStripMenuItemF削除候補に追加 and its partner are at 172 by 22.
        SetControlGeometry(_削除候補に追加ToolStripMenuItem, "-", "-", 246, 34, "-", "-", "-")
        SetControlGeometry(_削除候補から除外ToolStripMenuItem, "-", "-", 246, 34, "-", "-", "-")
        SetControlGeometry(ToolStripMenuItemリンク先がないもの全部チェック付け, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(ToolStripMenuItem消したい候補を全て除外, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(ToolStripMenuItem全部選択, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(SeparatorThird, "-", "-", 403, 6, "-", "-", "-")
        SetControlGeometry(ToolStripMenuItem消したい候補を全て削除, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(ToolStripMenuItemリンクを削除, "-", "-", 406, 34, "-", "-", "-")
        SetControlGeometry(SeparatorFourth, "-", "-", 403, 6, "-", "-", "-")
        SetControlGeometry(ToolStripMenuItemリンクをフォルダに保存, "-", "-", 406, 34, "-", "-", "-")

        SetControlGeometry(TextBoxInput, 0, 328, 520, 96, "-", "-", "-")
        SetControlGeometry(TextBoxOutput, 1088, 344, 520, 168, "-", "-", "-")
        SetControlGeometry(ToolStripMenuItemFここを指すもの全部を, "-", "-", 366, 34, "-", "-", "-")
        SetControlGeometry(ToolStripMenuItemF削除候補に追加, "-", "-", 172, 22, "-", "-", "-")
        SetControlGeometry(ToolStripMenuItemF削除候補から除外, "-", "-", 172, 22, "-", "-", "-")
        ' The link sort radio buttons also step by 24 at x 8: RadioButtonL短切フォルダ at 32,
        ' RadioButtonL短切名 at 56, RadioButtonLリンク先ファイル at 80, then RadioButtonLファイル through
        ' RadioButtonL重複数 from 104 to 224. The calls are not in y order, so check all of them
        ' before adding a row.
        SetControlGeometry(RadioButtonL短切フォルダ, 8, 32, 84, 16, "-", "-", "-")
        SetControlGeometry(RadioButtonLファイル, 8, 104, 69, 16, "-", "-", "-")
        SetControlGeometry(RadioButtonL拡張子, 8, 128, 59, 16, "-", "-", "-")
        SetControlGeometry(RadioButtonL作成日時, 8, 152, 71, 16, "-", "-", "-")
        SetControlGeometry(RadioButtonL更新日時, 8, 176, 71, 16, "-", "-", "-")
        SetControlGeometry(RadioButtonL階層, 8, 200, 47, 16, "-", "-", "-")
        SetControlGeometry(LabelL並べ替え規則, 8, 8, 72, 12, "-", "-", "-")
        SetControlGeometry(RadioButtonL重複数, 8, 224, 71, 16, "-", "-", "-")

        ' PanelLink is 322 high, enough for RadioButtonL短切キー at 296 + 16 = 312, and Label動きLink at
        ' x 784 with width 16 ends at 800, where the panel starts.
        SetControlGeometry(PanelLink, 800, 32, 106, 322, "MS UI Gothic", 9, "R")
        SetControlGeometry(RadioButtonL短切キー, 8, 296, 67, 16, "-", "-", "-")
        ' Together with RadioButtonL短切キー at y 296, the step of 24 carries on past O at 224: P at
        ' 248 and R at 272.
        SetControlGeometry(RadioButtonLオプション, 8, 248, 66, 16, "-", "-", "-")
        SetControlGeometry(RadioButtonL短切名, 8, 56, 59, 16, "-", "-", "-")
        SetControlGeometry(RadioButtonLファイルサイズ上Pic, 8, 272, 86, 16, "-", "-", "-")
        SetControlGeometry(RadioButtonLリンク先ファイル, 8, 80, 78, 16, "-", "-", "-")
        SetControlGeometry(LabelFooter, 880, 24, 38, 12, "-", "-", "-")
        SetControlGeometry(Label動きLink, 784, 32, 16, 312, "-", "-", "-")
        SetControlGeometry(CheckBox全部, 16, 40, 59, 20, "-", "-", "-")
        SetControlGeometry(CheckBox短切表示, 16, 16, 106, 20, "-", "-", "-")
        SetControlGeometry(CheckBox消したい, 16, 64, 113, 20, "-", "-", "-")
        SetControlGeometry(CheckBox消したい候補を全て削除, 160, 40, 186, 20, "-", "-", "-")
        SetControlGeometry(CheckBoxリンク先がない時チェック付け, 160, 16, 178, 20, "-", "-", "-")
        SetControlGeometry(CheckBoxこのソフトを再起動, 352, 16, 145, 20, "-", "-", "-")
        SetControlGeometry(CheckBox通し番号表示Test, 488, 72, 149, 20, "-", "-", "-")

        SetControlGeometry(Label条件表示2, 8, 0, 264, 24, "MS UI Gothic", 9, "R")
        SetControlGeometry(ContentPanel01, 0, 8, 776, 88, "MS UI Gothic", 12, "R")

        SetControlGeometry(Panelボタン, 496, 8, 272, 64, "-", "-", "-")

        ' ButtonCSV出力, Buttonヘルプ and Button次を検索 run from x 32 to 104, 112 to 184 and 192 to 272,
        ' with 8 between them, and all run from y 24 to 64, the same as Panelボタン's size of 272 by
        ' 64.
        SetControlGeometry(Button次を検索, 192, 24, 80, 40, "MS UI Gothic", 11, "R")
        SetControlGeometry(Buttonヘルプ, 112, 24, 72, 40, "-", "-", "-")
        SetControlGeometry(ButtonCSV出力, 32, 24, 72, 40, "MS UI Gothic", 9, "R")
        SetControlGeometry(TrackBar大きさ, 272, 64, 80, 24, "-", "-", "-")
        SetControlGeometry(ButtonLine幅, 280, 64, 64, 24, "-", "-", "-")
        SetControlGeometry(CheckBox時間と回数表示, 352, 64, 131, 20, "-", "-", "-")
        SetControlGeometry(CheckBoxオプション前に, 160, 64, 113, 20, "-", "-", "-")
        SetControlGeometry(CheckBoxスクロール, 352, 40, 138, 20, "-", "-", "-")
        SetControlGeometry(CheckBox1改行, 80, 40, 75, 20, "-", "-", "-")
        SetControlGeometry(Label全ショートカット数, 16, 328, 153, 16, "MS UI Gothic", 12, "R")
        SetControlGeometry(Label検索条件, 8, 8, 89, 20, "-", "-", "-")
        SetControlGeometry(ComboBox検索条件, 96, 8, 104, 28, "-", "-", "-")
        ' Search labels sit at x 8 and their inputs at x 104; the text boxes are 280 wide, ending
        ' at 384 inside Panel検索's width of 408.
        SetControlGeometry(LabelKファイル名, 8, 48, 85, 20, "-", "-", "-")
        SetControlGeometry(LabelK拡張子, 8, 80, 69, 20, "-", "-", "-")
        SetControlGeometry(LabelK作成日時, 8, 192, 89, 20, "-", "-", "-")
        SetControlGeometry(LabelK階層, 8, 256, 49, 20, "-", "-", "-")
        SetControlGeometry(LabelK重複回数, 8, 288, 89, 20, "-", "-", "-")
        SetControlGeometry(LabelK短切名, 8, 120, 69, 20, "-", "-", "-")
        SetControlGeometry(TextBoxKファイル名, 104, 48, 280, 27, "-", "-", "-")
        SetControlGeometry(TextBoxK拡張子, 104, 80, 280, 27, "-", "-", "-")
        SetControlGeometry(TextBoxK短切名, 104, 120, 280, 27, "-", "-", "-")
        SetControlGeometry(NumericUpDownK作成年から, 104, 192, 64, 27, "-", "-", "-")

        ' Each date row runs NumericUpDownK作成年から 104 to 168, this box 176 to 216, LabelK作成波 224 to
        ' 248, NumericUpDownK作成年まで 256 to 320 and NumericUpDownK作成月まで 328 to 368, with 8 between
        ' the parts; the 更新 row repeats these x values at y 224.
        SetControlGeometry(NumericUpDownK作成月から, 176, 192, 40, 27, "-", "-", "-")
        SetControlGeometry(NumericUpDownK作成年まで, 256, 192, 64, 27, "-", "-", "-")
        SetControlGeometry(NumericUpDownK作成月まで, 328, 192, 40, 27, "-", "-", "-")

        SetControlGeometry(NumericUpDownK階層, 104, 256, 48, 27, "-", "-", "-")
        SetControlGeometry(NumericUpDownK重複回数, 104, 288, 48, 27, "-", "-", "-")

        SetControlGeometry(LabelK作成波, 224, 192, 24, 23, "-", "-", "-")
        SetControlGeometry(LabelK更新日時, 8, 224, 89, 20, "-", "-", "-")
        SetControlGeometry(NumericUpDownK更新年から, 104, 224, 64, 27, "-", "-", "-")
        SetControlGeometry(NumericUpDownK更新月から, 176, 224, 40, 27, "-", "-", "-")
        SetControlGeometry(NumericUpDownK更新年まで, 256, 224, 64, 27, "-", "-", "-")
        SetControlGeometry(NumericUpDownK更新月まで, 328, 224, 40, 27, "-", "-", "-")
        SetControlGeometry(LabelK更新波, 224, 224, 24, 23, "-", "-", "-")

        SetControlGeometry(Label条件表示, 208, 16, 192, 32, "MS UI Gothic", 10, "R")
        SetControlGeometry(Button選択行からもらう, 240, 256, 128, 56, "-", "-", "-")

        SetControlGeometry(LabelKオプション, 8, 152, 80, 20, "-", "-", "-")
        SetControlGeometry(TextBoxKオプション, 104, 152, 280, 27, "-", "-", "-")
        SetControlGeometry(Panel検索, 32, 128, 408, 328, "MS UI Gothic", 15, "R")
        SetControlGeometry(Label全リンク先数, 16, 544, 125, 16, "MS UI Gothic", 12, "R")
        SetControlGeometry(PictureBoxTest, 904, 64, 56, 56, "-", "-", "-")

        ' Panel全体 covers x 0 to 784 and y 0 to 576, so Label動き and Label動きLink at x 784, and
        ' ActionButton05 at y 576, start right at its right or bottom edge.
        SetControlGeometry(Panel全体, 0, 0, 784, 576, "-", "-", "-")
        SetControlGeometry(CheckBox出し入れ自動, 704, 0, 78, 17, "MS UI Gothic", 11, "R")

        SetControlGeometry(ContextMenuStripIcon, "-", "-", 425, 344, "メイリオ", 15, "-")
        SetControlGeometry(ComboBoxアイコンorFile, 280, 540, 104, 28, "MS UI Gothic", 15, "R")
        SetControlGeometry(ActionButton05, 736, 576, 32, 23, "-", "-", "-")
        ' Label隠す spans x 800 to 1152 and y 0 to 568, the same horizontal band as PanelFile and
        ' PanelLink, and TitleLabel17 at x 1024 lies inside it.
        SetControlGeometry(Label隠す, 800, 0, 352, 568, "-", "-", "-")
        SetControlGeometry(TitleLabel17, 1024, 0, 16, 568, "-", "-", "-")
        SetControlGeometry(Label大きさ文字, 280, 57, 32, 11, "MS UI Gothic", 7, "R")

        ' Cleared only after every call above has run, so the guard at the top lets the next full
        ' layout through.
        _isLayingOutControls = False
    End Sub
End Class
