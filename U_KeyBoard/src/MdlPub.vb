''' <summary>
''' Holds seven public Key arrays, each an on-screen keyboard layout: hiragana, full-width katakana,
''' full-width lower and upper Latin, half-width katakana, and half-width lower and upper Latin.
''' Each Key pairs the label shown on a button with what pressing it produces. That result is either
''' a String to type or a SendKeys.wVk virtual-key code, and ValKey returns it as Object for the
''' caller to tell apart. The control keys sit at the same index in every table, so one index names
''' the same key whichever table is chosen. The arrays are Public fields, filled when the module is
''' first used, so any code can replace them or their entries.
''' </summary>
Module MdlPub

#Region "キークラス"
    ''' <summary>
    ''' All seven tables hold 65 entries, in rows of 11, 15, 13, 13 and 13 as written. Each table
    ''' puts its control keys at the same indexes: Del 11, BS 12, ↑ 24, ESC 25, ↓ 37, Home 38, ← 50,
    ''' END 51, 空白 62, → 63, 確定 64. Adding or removing one entry shifts every later index, so keep
    ''' the length and these positions matching across tables.
    ''' </summary>
    Public KeyJPH() As Key = { _
        New Key("あ", "あ"), New Key("か", "か"), New Key("さ", "さ"), New Key("た", "た"), New Key("な", "な"), New Key("は", "は"), New Key("ま", "ま"), New Key("や", "や"), New Key("ら", "ら"), New Key("わ", "わ"), New Key("。", "。"), _
        New Key("Del", SendKeys.wVk.VK_DELETE), New Key("BS ", SendKeys.wVk.VK_BACK), New Key("い", "い"), New Key("き", "き"), New Key("し", "し"), New Key("ち", "ち"), New Key("に", "に"), New Key("ひ", "ひ"), New Key("み", "み"), New Key("", ""), New Key("り", "り"), New Key("", ""), New Key("""", """"), New Key("↑", SendKeys.wVk.VK_UP), New Key("ESC", SendKeys.wVk.VK_ESCAPE), _
        New Key("う", "う"), New Key("く", "く"), New Key("す", "す"), New Key("つ", "つ"), New Key("ぬ", "ぬ"), New Key("ふ", "ふ"), New Key("む", "む"), New Key("ゆ", "ゆ"), New Key("る", "る"), New Key("を", "を"), New Key("－", SendKeys.wVk.VK_SUBTRACT), New Key("↓", SendKeys.wVk.VK_DOWN), New Key("Home", SendKeys.wVk.VK_HOME), _
        New Key("え", "え"), New Key("け", "け"), New Key("せ", "せ"), New Key("て", "て"), New Key("ね", "ね"), New Key("へ", "へ"), New Key("め", "め"), New Key("", ""), New Key("れ", "れ"), New Key("", ""), New Key("", ""), New Key("←", SendKeys.wVk.VK_LEFT), New Key("END", SendKeys.wVk.VK_END), _
        New Key("お", "お"), New Key("こ", "こ"), New Key("そ", "そ"), New Key("と", "と"), New Key("の", "の"), New Key("ほ", "ほ"), New Key("も", "も"), New Key("よ", "よ"), New Key("ろ", "ろ"), New Key("ん", "ん"), New Key("空白", SendKeys.wVk.VK_SPACE), New Key("→", SendKeys.wVk.VK_RIGHT), New Key("確定", SendKeys.wVk.VK_RETURN)}
    ''' <summary>
    ''' The quote key here sends VK_OEM_3, whereas KeyJPH types the quote as a string.
    ''' </summary>
    Public KeyJPK() As Key = { _
        New Key("ア", "ア"), New Key("カ", "カ"), New Key("サ", "サ"), New Key("タ", "タ"), New Key("ナ", "ナ"), New Key("ハ", "ハ"), New Key("マ", "マ"), New Key("ヤ", "ヤ"), New Key("ラ", "ラ"), New Key("ワ", "ワ"), New Key("。", "。"), _
        New Key("Del", SendKeys.wVk.VK_DELETE), New Key("BS ", SendKeys.wVk.VK_BACK), New Key("イ", "イ"), New Key("キ", "キ"), New Key("シ", "シ"), New Key("チ", "チ"), New Key("ニ", "ニ"), New Key("ヒ", "ヒ"), New Key("ミ", "ミ"), New Key("", ""), New Key("リ", "リ"), New Key("", ""), New Key("""", SendKeys.wVk.VK_OEM_3), New Key("↑", SendKeys.wVk.VK_UP), New Key("ESC", SendKeys.wVk.VK_ESCAPE), _
        New Key("ウ", "ウ"), New Key("ク", "ク"), New Key("ス", "ス"), New Key("ツ", "ツ"), New Key("ヌ", "ヌ"), New Key("フ", "フ"), New Key("ム", "ム"), New Key("ユ", "ユ"), New Key("ル", "ル"), New Key("ヲ", "ヲ"), New Key("－", SendKeys.wVk.VK_SUBTRACT), New Key("↓", SendKeys.wVk.VK_DOWN), New Key("Home", SendKeys.wVk.VK_HOME), _
        New Key("エ", "エ"), New Key("ケ", "ケ"), New Key("セ", "セ"), New Key("テ", "テ"), New Key("ネ", "ネ"), New Key("ヘ", "ヘ"), New Key("メ", "メ"), New Key("", ""), New Key("レ", "レ"), New Key("", ""), New Key("", ""), New Key("←", SendKeys.wVk.VK_LEFT), New Key("END", SendKeys.wVk.VK_END), _
        New Key("オ", "オ"), New Key("コ", "コ"), New Key("ソ", "ソ"), New Key("ト", "ト"), New Key("ノ", "ノ"), New Key("ホ", "ホ"), New Key("モ", "モ"), New Key("ヨ", "ヨ"), New Key("ロ", "ロ"), New Key("ン", "ン"), New Key("空白", SendKeys.wVk.VK_SPACE), New Key("→", SendKeys.wVk.VK_RIGHT), New Key("確定", SendKeys.wVk.VK_RETURN)}

    ''' <summary>
    ''' Digits, letters and ＠，． are typed as full-width strings, but / \ + * - [ ] send virtual
    ''' keys. Index 36 is blank here, while the other Latin tables put "-" with VK_SUBTRACT there.
    ''' </summary>
    Public KeyEnZenLow() As Key = { _
        New Key("０", "０"), New Key("１", "１"), New Key("２", "２"), New Key("３", "３"), New Key("４", "４"), New Key("５", "５"), New Key("６", "６"), New Key("７", "７"), New Key("８", "８"), New Key("９", "９"), New Key("＠", "＠"), _
        New Key("Del", SendKeys.wVk.VK_DELETE), New Key("BS ", SendKeys.wVk.VK_BACK), New Key("ａ", "ａ"), New Key("ｂ", "ｂ"), New Key("ｃ", "ｃ"), New Key("ｄ", "ｄ"), New Key("ｅ", "ｅ"), New Key("ｆ", "ｆ"), New Key("ｇ", "ｇ"), New Key("", ""), New Key("/", SendKeys.wVk.VK_OEM_2), New Key("", ""), New Key("", ""), New Key("↑", SendKeys.wVk.VK_UP), New Key("ESC", SendKeys.wVk.VK_ESCAPE), _
        New Key("ｈ", "ｈ"), New Key("ｉ", "ｉ"), New Key("ｊ", "ｊ"), New Key("ｋ", "ｋ"), New Key("ｌ", "ｌ"), New Key("ｍ", "ｍ"), New Key("ｎ", "ｎ"), New Key("\", SendKeys.wVk.VK_OEM_5), New Key("+", SendKeys.wVk.VK_ADD), New Key("*", SendKeys.wVk.VK_MULTIPLY), New Key("", ""), New Key("↓", SendKeys.wVk.VK_DOWN), New Key("Home", SendKeys.wVk.VK_HOME), _
        New Key("ｏ", "ｏ"), New Key("ｐ", "ｐ"), New Key("ｑ", "ｑ"), New Key("ｒ", "ｒ"), New Key("ｓ", "ｓ"), New Key("ｔ", "ｔ"), New Key("ｕ", "ｕ"), New Key("", ""), New Key("-", SendKeys.wVk.VK_SUBTRACT), New Key("", ""), New Key("", ""), New Key("←", SendKeys.wVk.VK_LEFT), New Key("END", SendKeys.wVk.VK_END), _
        New Key("ｖ", "ｖ"), New Key("ｗ", "ｗ"), New Key("ｘ", "ｘ"), New Key("ｙ", "ｙ"), New Key("ｚ", "ｚ"), New Key("，", "，"), New Key("．", "．"), New Key("[", SendKeys.wVk.VK_OEM_4), New Key("]", SendKeys.wVk.VK_OEM_6), New Key("", ""), New Key("空白", SendKeys.wVk.VK_SPACE), New Key("→", SendKeys.wVk.VK_RIGHT), New Key("確定", SendKeys.wVk.VK_RETURN)}

    ''' <summary>
    ''' Both 36 and 47 send VK_SUBTRACT. The "," key at 57 types "，" as KeyEnZenLow does, and "."
    ''' sends VK_DECIMAL instead of a full-width character.
    ''' </summary>
    Public KeyEnZenUp() As Key = { _
        New Key("０", "０"), New Key("１", "１"), New Key("２", "２"), New Key("３", "３"), New Key("４", "４"), New Key("５", "５"), New Key("６", "６"), New Key("７", "７"), New Key("８", "８"), New Key("９", "９"), New Key("＠", "＠"), _
        New Key("Del", SendKeys.wVk.VK_DELETE), New Key("BS ", SendKeys.wVk.VK_BACK), New Key("Ａ", "Ａ"), New Key("Ｂ", "Ｂ"), New Key("Ｃ", "Ｃ"), New Key("Ｄ", "Ｄ"), New Key("Ｅ", "Ｅ"), New Key("Ｆ", "Ｆ"), New Key("Ｇ", "Ｇ"), New Key("", ""), New Key("/", SendKeys.wVk.VK_OEM_2), New Key("", ""), New Key("", ""), New Key("↑", SendKeys.wVk.VK_UP), New Key("ESC", SendKeys.wVk.VK_ESCAPE), _
        New Key("Ｈ", "Ｈ"), New Key("Ｉ", "Ｉ"), New Key("Ｊ", "Ｊ"), New Key("Ｋ", "Ｋ"), New Key("Ｌ", "Ｌ"), New Key("Ｍ", "Ｍ"), New Key("Ｎ", "Ｎ"), New Key("\", SendKeys.wVk.VK_OEM_5), New Key("+", SendKeys.wVk.VK_ADD), New Key("*", SendKeys.wVk.VK_MULTIPLY), New Key("-", SendKeys.wVk.VK_SUBTRACT), New Key("↓", SendKeys.wVk.VK_DOWN), New Key("Home", SendKeys.wVk.VK_HOME), _
        New Key("Ｏ", "Ｏ"), New Key("Ｐ", "Ｐ"), New Key("Ｑ", "Ｑ"), New Key("Ｒ", "Ｒ"), New Key("Ｓ", "Ｓ"), New Key("Ｔ", "Ｔ"), New Key("Ｕ", "Ｕ"), New Key("", ""), New Key("-", SendKeys.wVk.VK_SUBTRACT), New Key("", ""), New Key("", ""), New Key("←", SendKeys.wVk.VK_LEFT), New Key("END", SendKeys.wVk.VK_END), _
        New Key("Ｖ", "Ｖ"), New Key("Ｗ", "Ｗ"), New Key("Ｘ", "Ｘ"), New Key("Ｙ", "Ｙ"), New Key("Ｚ", "Ｚ"), New Key(",", "，"), New Key(".", SendKeys.wVk.VK_DECIMAL), New Key("[", SendKeys.wVk.VK_OEM_4), New Key("]", SendKeys.wVk.VK_OEM_6), New Key("", ""), New Key("空白", SendKeys.wVk.VK_SPACE), New Key("→", SendKeys.wVk.VK_RIGHT), New Key("確定", SendKeys.wVk.VK_RETURN)}


    ''' <summary>
    ''' The quote key at 23 types the quote as KeyJPH does. The 。 at index 10 is the full-width
    ''' form, the same one the other kana tables use.
    ''' </summary>
    Public KeyJPKHan() As Key = { _
        New Key("ｱ", "ｱ"), New Key("ｶ", "ｶ"), New Key("ｻ", "ｻ"), New Key("ﾀ", "ﾀ"), New Key("ﾅ", "ﾅ"), New Key("ﾊ", "ﾊ"), New Key("ﾏ", "ﾏ"), New Key("ﾔ", "ﾔ"), New Key("ﾗ", "ﾗ"), New Key("ﾜ", "ﾜ"), New Key("。", "。"), _
        New Key("Del", SendKeys.wVk.VK_DELETE), New Key("BS ", SendKeys.wVk.VK_BACK), New Key("ｲ", "ｲ"), New Key("ｷ", "ｷ"), New Key("ｼ", "ｼ"), New Key("ﾁ", "ﾁ"), New Key("ﾆ", "ﾆ"), New Key("ﾋ", "ﾋ"), New Key("ﾐ", "ﾐ"), New Key("", ""), New Key("ﾘ", "ﾘ"), New Key("", ""), New Key("""", """"), New Key("↑", SendKeys.wVk.VK_UP), New Key("ESC", SendKeys.wVk.VK_ESCAPE), _
        New Key("ｳ", "ｳ"), New Key("ｸ", "ｸ"), New Key("ｽ", "ｽ"), New Key("ﾂ", "ﾂ"), New Key("ﾇ", "ﾇ"), New Key("ﾌ", "ﾌ"), New Key("ﾑ", "ﾑ"), New Key("ﾕ", "ﾕ"), New Key("ﾙ", "ﾙ"), New Key("ｦ", "ｦ"), New Key("－", SendKeys.wVk.VK_SUBTRACT), New Key("↓", SendKeys.wVk.VK_DOWN), New Key("Home", SendKeys.wVk.VK_HOME), _
        New Key("ｴ", "ｴ"), New Key("ｹ", "ｹ"), New Key("ｾ", "ｾ"), New Key("ﾃ", "ﾃ"), New Key("ﾈ", "ﾈ"), New Key("ﾍ", "ﾍ"), New Key("ﾒ", "ﾒ"), New Key("", ""), New Key("ﾚ", "ﾚ"), New Key("", ""), New Key("", ""), New Key("←", SendKeys.wVk.VK_LEFT), New Key("END", SendKeys.wVk.VK_END), _
        New Key("ｵ", "ｵ"), New Key("ｺ", "ｺ"), New Key("ｿ", "ｿ"), New Key("ﾄ", "ﾄ"), New Key("ﾉ", "ﾉ"), New Key("ﾎ", "ﾎ"), New Key("ﾓ", "ﾓ"), New Key("ﾖ", "ﾖ"), New Key("ﾛ", "ﾛ"), New Key("ﾝ", "ﾝ"), New Key("空白", SendKeys.wVk.VK_SPACE), New Key("→", SendKeys.wVk.VK_RIGHT), New Key("確定", SendKeys.wVk.VK_RETURN)}

    ''' <summary>
    ''' KeyEnLow and KeyEnUp differ only in the case of the letters. In both, "," is typed as a
    ''' string and "." sends VK_DECIMAL.
    ''' </summary>
    Public KeyEnLow() As Key = { _
        New Key("0", "0"), New Key("1", "1"), New Key("2", "2"), New Key("3", "3"), New Key("4", "4"), New Key("5", "5"), New Key("6", "6"), New Key("7", "7"), New Key("8", "8"), New Key("9", "9"), New Key("@", "@"), _
        New Key("Del", SendKeys.wVk.VK_DELETE), New Key("BS ", SendKeys.wVk.VK_BACK), New Key("a", "a"), New Key("b", "b"), New Key("c", "c"), New Key("d", "d"), New Key("e", "e"), New Key("f", "f"), New Key("g", "g"), New Key("", ""), New Key("/", SendKeys.wVk.VK_OEM_2), New Key("", ""), New Key("", ""), New Key("↑", SendKeys.wVk.VK_UP), New Key("ESC", SendKeys.wVk.VK_ESCAPE), _
        New Key("h", "h"), New Key("i", "i"), New Key("j", "j"), New Key("k", "k"), New Key("l", "l"), New Key("m", "m"), New Key("n", "n"), New Key("\", SendKeys.wVk.VK_OEM_5), New Key("+", SendKeys.wVk.VK_ADD), New Key("*", SendKeys.wVk.VK_MULTIPLY), New Key("-", SendKeys.wVk.VK_SUBTRACT), New Key("↓", SendKeys.wVk.VK_DOWN), New Key("Home", SendKeys.wVk.VK_HOME), _
        New Key("o", "o"), New Key("p", "p"), New Key("q", "q"), New Key("r", "r"), New Key("s", "s"), New Key("t", "t"), New Key("u", "u"), New Key("", ""), New Key("-", SendKeys.wVk.VK_SUBTRACT), New Key("", ""), New Key("", ""), New Key("←", SendKeys.wVk.VK_LEFT), New Key("END", SendKeys.wVk.VK_END), _
        New Key("v", "v"), New Key("w", "w"), New Key("x", "x"), New Key("y", "y"), New Key("z", "z"), New Key(",", ","), New Key(".", SendKeys.wVk.VK_DECIMAL), New Key("[", SendKeys.wVk.VK_OEM_4), New Key("]", SendKeys.wVk.VK_OEM_6), New Key("", ""), New Key("空白", SendKeys.wVk.VK_SPACE), New Key("→", SendKeys.wVk.VK_RIGHT), New Key("確定", SendKeys.wVk.VK_RETURN)}

    ''' <summary>
    ''' Uses the same 65 positions as KeyEnLow, with capitals in place of lowercase letters. Unlike
    ''' KeyEnZenUp, the digits, "@" and "," are typed here as ASCII strings rather than full-width
    ''' ones, while "." sends VK_DECIMAL in both. Index 36 and index 47 both carry "-" with
    ''' VK_SUBTRACT, so either position produces the same key. A row edited here must keep the
    ''' shared control-key indexes listed above KeyJPH, or this layout stops lining up with the
    ''' others.
    ''' </summary>
    Public KeyEnUp() As Key = { _
        New Key("0", "0"), New Key("1", "1"), New Key("2", "2"), New Key("3", "3"), New Key("4", "4"), New Key("5", "5"), New Key("6", "6"), New Key("7", "7"), New Key("8", "8"), New Key("9", "9"), New Key("@", "@"), _
        New Key("Del", SendKeys.wVk.VK_DELETE), New Key("BS ", SendKeys.wVk.VK_BACK), New Key("A", "A"), New Key("B", "B"), New Key("C", "C"), New Key("D", "D"), New Key("E", "E"), New Key("F", "F"), New Key("G", "G"), New Key("", ""), New Key("/", SendKeys.wVk.VK_OEM_2), New Key("", ""), New Key("", ""), New Key("↑", SendKeys.wVk.VK_UP), New Key("ESC", SendKeys.wVk.VK_ESCAPE), _
        New Key("H", "H"), New Key("I", "I"), New Key("J", "J"), New Key("K", "K"), New Key("L", "L"), New Key("M", "M"), New Key("N", "N"), New Key("\", SendKeys.wVk.VK_OEM_5), New Key("+", SendKeys.wVk.VK_ADD), New Key("*", SendKeys.wVk.VK_MULTIPLY), New Key("-", SendKeys.wVk.VK_SUBTRACT), New Key("↓", SendKeys.wVk.VK_DOWN), New Key("Home", SendKeys.wVk.VK_HOME), _
        New Key("O", "O"), New Key("P", "P"), New Key("Q", "Q"), New Key("R", "R"), New Key("S", "S"), New Key("T", "T"), New Key("U", "U"), New Key("", ""), New Key("-", SendKeys.wVk.VK_SUBTRACT), New Key("", ""), New Key("", ""), New Key("←", SendKeys.wVk.VK_LEFT), New Key("END", SendKeys.wVk.VK_END), _
        New Key("V", "V"), New Key("W", "W"), New Key("X", "X"), New Key("Y", "Y"), New Key("Z", "Z"), New Key(",", ","), New Key(".", SendKeys.wVk.VK_DECIMAL), New Key("[", SendKeys.wVk.VK_OEM_4), New Key("]", SendKeys.wVk.VK_OEM_6), New Key("", ""), New Key("空白", SendKeys.wVk.VK_SPACE), New Key("→", SendKeys.wVk.VK_RIGHT), New Key("確定", SendKeys.wVk.VK_RETURN)}


#End Region

    ''' <summary>
    ''' One on-screen key. It pairs the label shown on the key with what pressing the key produces.
    ''' </summary>
    Class Key
        ''' <summary>
        ''' The label drawn on the key. Only the constructor sets it and no member of Key changes
        ''' it, so a Key keeps its label for life. Labels are not unique: many blank keys share "",
        ''' and KeyEnLow, KeyEnUp and KeyEnZenUp each show "-" at two positions, so a label cannot
        ''' be used to find a single key in a table.
        ''' </summary>
        Private _Text As String         '表示
        ''' <summary>
        ''' Holds what the key produces. That is a String to be typed, or a SendKeys.wVk value for
        ''' keys with no plain character, such as Del, the arrows and 確定. It is declared Object so
        ''' that one field can hold both kinds. A wVk value stored here is boxed, so a reader must
        ''' test the type, for example with TypeOf ... Is String, before treating it as text or as a
        ''' key code.
        ''' </summary>
        Private _Key As Object              'SendKeysへのキー入力

#Region " Constructor "

        ''' <summary>
        ''' Neither argument is checked, and Key takes any Object. In the tables above Key is always
        ''' either a String or a SendKeys.wVk value.
        ''' </summary>
        Public Sub New(ByVal Text As String, ByVal Key As Object)
            ' Stored exactly as given, with no trimming or check. The trailing space in "BS " and
            ' the empty label of a blank key both reach the Text property unchanged.
            Me._Text = Text
            ' Kept as passed. A String stays a String reference and a wVk value arrives boxed,
            ' which is why ValKey is typed Object rather than either of the two.
            Me._Key = Key
        End Sub

#End Region

#Region " Public "

        ''' <summary>
        ''' This is the only way outside code reads the label. With no setter, changing what a key
        ''' shows means putting a new Key into that slot of its table.
        ''' </summary>
        Public ReadOnly Property Text() As String
            Get
                ' Returns the stored reference. A Nothing passed to the constructor comes back as
                ' Nothing, since New does not check its arguments.
                Return Me._Text
            End Get
        End Property

        ''' <summary>
        ''' Returns the value passed as Key, unchanged. Callers must test whether it is a String or
        ''' a SendKeys.wVk value before using it. The empty string appears both on blank keys and on
        ''' a few labelled ones.
        ''' </summary>
        Public ReadOnly Property ValKey() As Object
            Get
                ' Hands back the same Object given to the constructor, with no conversion. For a
                ' wVk key the caller gets the boxed enum and must cast it to SendKeys.wVk before
                ' using it as a key code. For example, index 64 gives VK_RETURN in every table
                ' once cast, while index 0 gives a String, "あ" in KeyJPH or "0" in KeyEnLow.
                Return Me._Key
            End Get
        End Property

#End Region
    End Class


End Module
