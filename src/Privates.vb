''' <summary>
''' The style numbers of My.Settings.Style under the names that R_Stock, Jenis,
''' Purchase_Return_Itemized and Sales_Top compare them with (the numbers of DevComponents'
''' eStyle: 0 Office2007Blue ... 9 Metro).
''' </summary>
Public Class Privates
    Public Enum theme
        blue = 0
        Purple = 1
        silver = 2
        VS2005 = 3
        Marine = 4
        Metro = 5
        metrodark = 6
        blue2 = 7
        Management = 8
        Metro_White = 9
    End Enum
End Class

Public Enum Office2007Theme
    Blue = 0
    Black = 1
    Silver = 2
    Gray = 2
    VistaGlass = 3
    ColorfulBlue = 4
    Office2010Black = 4
    ColorfulOrange = 5
    Custom = 5
    Office2010Blue = 5
    ColorfulSilver = 6
    Cyan = 6
    Office2010Silver = 6
    Blue2010 = 7
    Saphire = 7
    Windows7Blue = 7
    Silver2010 = 8
    SylverLuna = 8
    Office2010VistaGlass = 8
    Black2010 = 9
    Office2010SlateGray = 9
End Enum
