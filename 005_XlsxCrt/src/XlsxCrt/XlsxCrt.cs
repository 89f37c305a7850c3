namespace XlsxCrt
{
    /// <summary>
    /// セル情報を格納する構造体
    /// </summary>
    [Microsoft.VisualC.MiscellaneousBits(1)]
    public struct CellAttr
    {
        /// <summary>
        /// フォント情報のインデックス
        /// </summary>
        public short FntNo;
        /// <summary>
        /// 書式情報のインデックス
        /// </summary>
        public short FmtNo;
        /// <summary>
        /// 左右の配置
        /// </summary>
        public short alcH;
        /// <summary>
        /// 横位置が左右揃えか中央揃えの時、保存時のセル幅に対して、左右に何文字あけるか
        /// </summary>
        public short alcK;
        /// <summary>
        /// 上下の配置
        /// </summary>
        public short alcV;
        /// <summary>
        /// セタッチ文字の配置
        /// </summary>
        public short alcO;
        /// <summary>
        /// 罫線(上)の太さ
        /// </summary>
        public short sTop;
        /// <summary>
        /// 罫線(下)の太さ
        /// </summary>
        public short sBtm;
        /// <summary>
        /// 罫線(左)の太さ
        /// </summary>
        public short sLft;
        /// <summary>
        /// 罫線(右)太さ
        /// </summary>
        public short sRit;
        /// <summary>
        /// 罫線(上)の色(COLORREF型)
        /// </summary>
        public int pTop;
        /// <summary>
        /// 罫線(下)の色(COLORREF型)
        /// </summary>
        public int pBtm;
        /// <summary>
        /// 罫線(左)の色(COLORREF型)
        /// </summary>
        public int pLft;
        /// <summary>
        /// 罫線(右)の色(COLORREF型)
        /// </summary>
        public int pRit;
        /// <summary>
        /// セルのパターン 特別な値が入っているときは網(斜めも含む)
        /// </summary>
        public short fPat;
        /// <summary>
        /// セルの前景色
        /// </summary>
        public int fPatFG;
        /// <summary>
        /// セルの背景色
        /// </summary>
        public int fPatBG;
        /// <summary>
        /// 縮小して全体を表示
        /// </summary>
        public short fSFit;
        /// <summary>
        /// セルを結合しているかどうか
        /// </summary>
        public short fMCell;
        /// <summary>
        /// 斜線の種類
        /// </summary>
        public short sgDiag;
        /// <summary>
        /// 斜線の太さ
        /// </summary>
        public short sDiag;
        /// <summary>
        /// 斜線の色
        /// </summary>
        public int pDiag;
        /// <summary>
        /// インデント
        /// </summary>
        public short sIdnt;
        /// <summary>
        /// Excel97の方式が設定されているかどうか
        /// </summary>
        public short alcO97;
        /// <summary>
        /// false=セルの保護を解除
        /// </summary>
        public short Locked;
        /// <summary>
        /// false=数式を表示しない
        /// </summary>
        public short Hidden;
    };

    /// <summary>
    /// テキストボックス関連のデータを保存するための構造体
    /// </summary>
    [Microsoft.VisualC.MiscellaneousBits(1)]
    public struct TextBoxInfo
    {
        /// <summary>
        /// テキストボックスのテキストが上下どこに配置されるか
        /// </summary>
        public short alcV;
        /// <summary>
        /// テキストボックスのテキストが左右どこに配置されるか
        /// </summary>
        public short alcH;
        /// <summary>
        /// テキストを回転(+アスキー方向、-Unicode)する角度
        /// </summary>
        public short rot;
        /// <summary>
        /// テキストボックスのあるオブジェクト出力行
        /// </summary>
        public int row;
        /// <summary>
        /// テキストボックスを描画するオブジェクト出力列
        /// </summary>
        public int[] col;
    };

    /// <summary>
    /// テキストボックスの文字列データを格納する構造体
    /// </summary>
    [Microsoft.VisualC.MiscellaneousBits(1)]
    public struct TextBoxData
    {
        /// <summary>
        /// テキストの内容
        /// </summary>
        public string strText;
        /// <summary>
        /// テキストのフォント名
        /// </summary>
        public string strFontName;
        /// <summary>
        /// テキストのフォントの大きさ
        /// </summary>
        public double dblFontPoint;
        /// <summary>
        /// フォントの色
        /// </summary>
        public int clrFontColor;
        /// <summary>
        /// フォントのスタイル
        /// </summary>
        public int nFontStyle;
        /// <summary>
        /// フォントの下線
        /// </summary>
        public int nFontULine;
    };

    /// <summary>
    /// 描画全般に利用する構造体
    /// </summary>
    [Microsoft.VisualC.MiscellaneousBits(1)]
    public struct ShapeData
    {
        /// <summary>
        /// MsoAutoShapeType 幾何学図形の種類
        /// </summary>
        public int nShapeType;
        /// <summary>
        /// 図形の回転角度
        /// </summary>
        public int nAngle;
        /// <summary>
        /// 黄色い四角の座標 LINEのときは矢印の位置 最初のポイントから何ポイント(XFORM)
        /// </summary>
        public int nYellowPoint1;
        /// <summary>
        /// 黄色い四角の座標 LINEのときは矢印の位置 最初のポイントから何ポイント(YFORM)
        /// </summary>
        public int nYellowPoint2;
        /// <summary>
        /// Lineのダッシュのタイプ
        /// </summary>
        public int nLineDash;
        /// <summary>
        /// Lineの複線のタイプ
        /// </summary>
        public int nLineStyle;
        /// <summary>
        /// Lineの線の太さ
        /// </summary>
        public int nLineWidth;
        /// <summary>
        /// Lineの線の色
        /// </summary>
        public int clrLineColor;
        /// <summary>
        /// Lineの線始端の記号
        /// </summary>
        public int nArrowStyleS;
        /// <summary>
        /// Lineの線始端の長さ
        /// </summary>
        public int nArrowSizeS;
        /// <summary>
        /// Lineの線終端の記号
        /// </summary>
        public int nArrowStyleE;
        /// <summary>
        /// Lineの線終端の長さ
        /// </summary>
        public int nArrowSizeE;
        /// <summary>
        /// True 図形を塗らない
        /// </summary>
        public bool bNoFill;
        /// <summary>
        /// true=丸を180度回転して青い面とみりゃんにしてやる
        /// </summary>
        public bool bHalfCls;
        /// <summary>
        /// FillのForeColor の RGB
        /// </summary>
        public int clrFillColor;
        /// <summary>
        /// IEエフェクトのForeColor
        /// </summary>
        public int clrForeColor;
        /// <summary>
        /// IEエフェクトのBackColor
        /// </summary>
        public int clrBackcolor;
        /// <summary>
        /// IEエフェクトの陰影、テクスチャ、パターンの区別
        /// </summary>
        public int nFillEffect;
        /// <summary>
        /// IEエフェクトのテクスチャの種類を保存する
        /// </summary>
        public int nTextureNo;
        /// <summary>
        /// IEエフェクトのパターンの種類を保存する
        /// </summary>
        public int nPatternNo;
        /// <summary>
        /// ファイル名
        /// </summary>
        public string strFileName;
        /// <summary>
        /// These four fill settings are plain ints with no range check in this struct. A ShapeData
        /// made by default or with new ShapeData() holds 0 in each of them, so 0 is what a reader
        /// sees for any shape whose fill was never set. It also gets false in every bool, a null
        /// strFileName and a null pImage.
        /// </summary>
        public int nColorType;
        public int nFixedType;
        public int nGradation;
        public int nVariation;
        /// <summary>
        /// true テキスト属性有り
        /// </summary>
        public bool bTextBox;
        /// <summary>
        /// TextBoxの余白 東京だと余白を設定してなくても左右に2Pがはっつく
        /// </summary>
        public System.Drawing.Rectangle rcTextMargin;
        /// <summary>
        /// True=図形内に描画する、False=セル内に描画する
        /// </summary>
        public bool bImage;
        /// <summary>
        /// 画像情報のポインタ
        /// </summary>
        public System.Drawing.Image pImage;
        /// <summary>
        /// 鏡像
        /// </summary>
        public bool bFlipH;
        /// <summary>
        /// 鏡像
        /// </summary>
        public bool bFlipV;
        /// <summary>
        /// 0=図形モード、1=直線あるいはPolyLine
        /// </summary>
        public int DrawType;
    };

    /// <summary>
    /// 図形の座標をあらわす構造体
    /// </summary>
    [Microsoft.VisualC.MiscellaneousBits(1)]
    public struct ShapePos
    {
        /// <summary>
        /// 図形描画座標の列の番号
        /// </summary>
        public int Sx;
        /// <summary>
        /// 図形描画座標の列のピクセル数で表した時のオフセット
        /// </summary>
        public int Sxh;
        /// <summary>
        /// 図形描画座標の行の番号
        /// </summary>
        public int Sy;
        /// <summary>
        /// 図形描画座標の行のピクセル数で表した時のオフセット
        /// </summary>
        public int Syv;
        /// <summary>
        /// 図形描画座標の終了点の列の番号
        /// </summary>
        public int Ex;
        /// <summary>
        /// 図形描画座標の終了点の列のピクセル数で表した時のオフセット
        /// </summary>
        public int Exh;
        /// <summary>
        /// 図形描画座標の終了点の行の番号
        /// </summary>
        public int Ey;
        /// <summary>
        /// 図形描画座標の終了点の行のピクセル数で表した時のオフセット
        /// </summary>
        public int Eyv;
    };

    /// <summary>
    /// テキスト文字列を格納する構造体
    /// </summary>
    [Microsoft.VisualC.MiscellaneousBits(1)]
    public struct TextInfo
    {
        /// <summary>
        /// This field has no range check here and has no counterpart in TextBoxData. A default
        /// TextInfo holds 0 here, null in strFontName and strText, and the default Color in
        /// clrText. Code that builds text runs from a default instance must therefore handle null
        /// strings. nFontColor and clrText are separate fields, and nothing in the struct keeps the
        /// two colours in step, so a change to one is not seen in the other.
        /// </summary>
        public int nType;
        /// <summary>
        /// テキストのフォント名
        /// </summary>
        public string strFontName;
        /// <summary>
        /// テキストのフォントの大きさ
        /// </summary>
        public double dblFontPoint;
        /// <summary>
        /// COLORREF型を入れs実際の出力時に変換して使用
        /// </summary>
        public int nFontColor;
        /// <summary>
        /// フォントのスタイルが斜体か太字か指定(WinExcelとは違う)
        /// </summary>
        public int nFontStyle;
        /// <summary>
        /// フォントで取得した色をこちらに設定して色を指定する
        /// </summary>
        public System.Drawing.Color clrText;
        /// <summary>
        /// フォントの下線を引くかどうか
        /// </summary>
        public int nFontULine;
        /// <summary>
        /// テキストの内容を格納したポインタ
        /// </summary>
        public string strText;
    };

    /// <summary>
    /// Holds one paper size. Width and Height carry no unit in this struct, and Kind, PaperName,
    /// Width and Height are all set separately, so nothing here keeps the name or the kind in step
    /// with the size. A default instance has Kind, Width and Height at 0 and a null PaperName.
    /// </summary>
    [Microsoft.VisualC.MiscellaneousBits(1)]
    public struct PaperInfo
    {
        /// <summary>
        /// 用紙の大きさの区分
        /// </summary>
        public int Kind;
        /// <summary>
        /// 用紙名及び大きさ
        /// </summary>
        public string PaperName;
        /// <summary>
        /// 用紙の幅
        /// </summary>
        public int Width;
        /// <summary>
        /// 用紙の高さ
        /// </summary>
        public int Height;
    };

    /// <summary>
    /// Xlsx描画中に使用する構造体
    /// </summary>
    [Microsoft.VisualC.MiscellaneousBits(1)]
    public struct XlsxDrawValue
    {
        /// <summary>
        /// 枠線の色
        /// </summary>
        public int nLineColor;
        /// <summary>
        /// 枠線の太さ
        /// </summary>
        public int nLineWeight;
        /// <summary>
        /// 枠線の種類
        /// </summary>
        public int nLineStyle;
        /// <summary>
        /// 線始端の記号 1：三角(大)  2：三角(小)
        /// </summary>
        public int nArrowTypeS;
        /// <summary>
        /// 線終端の記号 1：三角(大)  2：三角(小)
        /// </summary>
        public int nArrowTypeE;
        /// <summary>
        /// 塗りつぶし
        /// </summary>
        public int nFillColor;
        /// <summary>
        /// 文字のフォント
        /// </summary>
        public string strFontName;
        /// <summary>
        /// 文字のポイント
        /// </summary>
        public int nFontPoint;
        /// <summary>
        /// 文字の色
        /// </summary>
        public int nFontColor;
        /// <summary>
        /// 文字のスタイル
        /// </summary>
        public int nFontStyle;
        /// <summary>
        /// 下線
        /// </summary>
        public int nFontULine;
        /// <summary>
        /// 文字の配置
        /// </summary>
        public int nTextAnchor;
        /// <summary>
        /// 縦書きの切り替え
        /// </summary>
        public int nTextVertical;
        /// <summary>
        /// 文字列の位置
        /// </summary>
        public int nTextAlign;
        /// <summary>
        /// 図形を塗らない
        /// </summary>
        public bool bNoFill;
        /// <summary>
        /// 図形を塗らない
        /// </summary>
        public bool blnNoFill;
    };

    /// <summary>
    /// Ties a defined name to the start (sx, sy) and end (ex, ey) of a range. Nothing here orders
    /// the two corners, so sx may exceed ex and sy may exceed ey. A default instance has a null
    /// name and all four coordinates at 0, so code that reads one before it is filled gets a null
    /// name. Being a struct, assigning one copies all five fields, and since the name is an
    /// immutable string, changing one copy never changes another.
    /// </summary>
    [Microsoft.VisualC.MiscellaneousBits(1)]
    public struct CellPositions
    {
        /// <summary>
        /// 名前の定義
        /// </summary>
        public string name;
        /// <summary>
        /// 座標
        /// </summary>
        public int sx;
        /// <summary>
        /// 座標
        /// </summary>
        public int sy;
        /// <summary>
        /// 座標
        /// </summary>
        public int ex;
        /// <summary>
        /// 座標
        /// </summary>
        public int ey;
    };
}
