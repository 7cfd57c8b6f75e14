' Brings a tax-deposit database up to the shape the 2013 screens expect, and can be run again on
' each start, because every step first checks whether its work is already done. SetTable2013
' copies FinYear 2013 challans and deductee transactions into their 2013 tables, seeds two
' PickCode lookup lists, and backfills derived columns: challan quarter, deductee name,
' bulk-update flags and deductee quarter. It also creates PreviousTokenNo if it is missing. Most
' steps have their own Try, so one failing step is logged and the rest still run. The three
' helpers at the end coerce loosely typed values and route a Control to the matching typed
' SetControlerror overload.
Option Compare Text

Imports DataAccessLayer.ClsDLDataManager
Partial Module modCommon

    ''' <summary>
    ''' Runs its steps in a fixed order that matters. Ch_Qtr is filled on both challan tables before
    ''' DDQtr is copied from HeadEntryTaxDeposit2013.Ch_Qtr at the end. Null bulk flags are set to 0
    ''' before revised rows set some of them to 1.
    ''' </summary>
    Sub SetTable2013()

        Dim ws As String = ""

        Dim dt As New DataTable

        Try

            ' Acts as a presence test only. If any FinYear 2013 row is already in
            ' HeadEntryTaxDeposit2013, the copy below is skipped, so challans added to the source
            ' later are never copied by this step.
            ws = "select * from HeadEntryTaxDeposit2013 where FinYear=2013 "
            dt = getTable(ws, True, False)
            If dt.Rows.Count > 0 Then

            Else
                ' Copies each FinYear 2013 challan whose Challanid is not yet in the target.
                ' Ch_Qtr is worked out from ChallanMonth: 1-3 gives 1, 4-6 gives 2, 7-9 gives 3,
                ' 10-12 gives 4, so month 5 gives quarter 2. Months above 12 get NULL because the
                ' CASE has no ELSE. MinorHead is always 200, and ChSrno is looked up from
                ' ChallanSerial by challan id.
                ws = "INSERT INTO HeadEntryTaxDeposit2013([Orgid], [Challanid], [CreatedBy], [CreatedOn], [LastUpdatedBy], [LastUpdatedOn], [RecState], [RecordType], [FinYear], [ChallanMonth], [SectionCode], [FormCode], [TaxDeductedAmount], [TaxActuallyDeposited], [IncomeTax], [Surcharge], [EducationCess], [Shec], [Interest], [Others], [Penalty], [TotalAmount], [ChallanNo], [BSRCode], [DateDeposit], [CheckEmployee], [Corrected], [Bookentryflag], [Companyflag], [RowNO], [BookEntry], [ChallanKey], [Recpt24G], [DDOSeq], [CH_Qtr], [RecordFlag], [CHAmtFlag], [Interest1], [Others1], [TDSFileBookEntry], [MinorHead], [ChSrno]) Select [Orgid], [Challanid], [CreatedBy], [CreatedOn], [LastUpdatedBy], [LastUpdatedOn], [RecState], [RecordType], [FinYear], [ChallanMonth], [SectionCode], [FormCode], [TaxDeductedAmount], [TaxActuallyDeposited], [IncomeTax], [Surcharge], [EducationCess], [Shec], [Interest], [Others], [Penalty], [TotalAmount], [ChallanNo], [BSRCode], [DateDeposit], [CheckEmployee], [Corrected], [Bookentryflag], [Companyflag], [RowNO], [BookEntry], [ChallanKey], [Recpt24G], [DDOSeq], CASE WHEN [ChallanMonth]<=3 THEN 1 WHEN [ChallanMonth] >= 4 And [ChallanMonth]<=6 THEN 2 WHEN [ChallanMonth]>=7 And [ChallanMonth]<=9 THEN 3 WHEN [ChallanMonth]>=10 And [ChallanMonth]<=12 THEN 4 END As Ch_Qtr, [RecordFlag], [CHAmtFlag], [Interest1], [Others1], [TDSFileBookEntry], 200, (Select SerialNumber From ChallanSerial Where ChallnID = HeadEntryTaxDeposit.ChallanID) From HeadEntryTaxDeposit Where HeadEntryTaxDeposit.FinYear = 2013 And HeadEntryTaxDeposit.Challanid Not IN (Select DISTINCT ChallanId From HeadEntryTaxDeposit2013)"
                executequery(ws, True)
            End If

        Catch ex As Exception
            ' Logs a fixed message without the exception text. Control then goes on to the next
            ' section.
            Clslogger.LogInfo("Error in SetTable2013 HeadEntryDeposit2013 ModCommon")
        End Try

        Try
            dt = Nothing
            ws = "select * from DeducteeTransactions2013 where Finyear=2013 "
            dt = getTable(ws, True, False)
            If dt.Rows.Count > 0 Then

            Else
                ' Works like the challan copy but is keyed on Transactionid. It runs only when
                ' DeducteeTransactions2013 has no FinYear 2013 rows, and the NOT IN keeps
                ' already-copied transactions from being inserted twice.
                ws = "INSERT INTO DeducteeTransactions2013([Orgid], [Transactionid], [Challanid], [DeducteeId], [SectionCode], [Finyear], [RecState], [RecordType], [posted], [DatePosted], [Option1], [PaymentAmount], [DateTaxDeducted], [DateAmountPaid], [BookEntry], [SurchargeCheck], [TDSRateOriginal], [SurchargeRateOriginal], [ECRateOriginal], [SHECRateOriginal], [TDSRateUser], [SurchargeRateUser], [ECRateUser], [SHECRateUser], [TDSAmtOriginal], [SurchargeAmtOriginal], [ECAmtOriginal], [SHECAmtOriginal], [TotalAmtOriginal], [TDSAmtUser], [SurchargeAmtUser], [ECAmtUser], [SHECAmtUser], [TotalAmtUser], [Interest], [PaymentDesc], [FormCode], [ExpenseCapitalOutgo], [AmtTaxDeductedPresRate], [AmtTaxDeductedLessPresRate], [TotalTaxDeductedorCollected], [TotalTaxdeposited], [ReasonforNonDeduction], [TotalValueofPurchase], [FlagRevised], [Flagtype], [CreatedBy], [Createdon], [LastUpdatedBy], [LastUpdatedOn], [ReportStatus], [Reliefreturn], [Annuxre], [DDqtr], [DD_status_indicator], [RecordFlag], [DTAmtFlag], [PanUpdateFlag], [TorgRate], [DDTypeT], [DDNameT], [PanCountUpdate], [SurCheck2], [SurCheck3]) Select [Orgid], [Transactionid], [Challanid], [DeducteeId], [SectionCode], [Finyear], [RecState], [RecordType], [posted], [DatePosted], [Option1], [PaymentAmount], [DateTaxDeducted], [DateAmountPaid], [BookEntry], [SurchargeCheck], [TDSRateOriginal], [SurchargeRateOriginal], [ECRateOriginal], [SHECRateOriginal], [TDSRateUser], [SurchargeRateUser], [ECRateUser], [SHECRateUser], [TDSAmtOriginal], [SurchargeAmtOriginal], [ECAmtOriginal], [SHECAmtOriginal], [TotalAmtOriginal], [TDSAmtUser], [SurchargeAmtUser], [ECAmtUser], [SHECAmtUser], [TotalAmtUser], [Interest], [PaymentDesc], [FormCode], [ExpenseCapitalOutgo], [AmtTaxDeductedPresRate], [AmtTaxDeductedLessPresRate], [TotalTaxDeductedorCollected], [TotalTaxdeposited], [ReasonforNonDeduction], [TotalValueofPurchase], [FlagRevised], [Flagtype], [CreatedBy], [Createdon], [LastUpdatedBy], [LastUpdatedOn], [ReportStatus], [Reliefreturn], [Annuxre], [DDqtr], [DD_status_indicator], [RecordFlag], [DTAmtFlag], [PanUpdateFlag], [TorgRate], [DDTypeT], [DDNameT], [PanCountUpdate], [SurCheck2], [SurCheck3] From DeducteeTransactions Where DeducteeTransactions.FinYear = 2013 And DeducteeTransactions.Transactionid Not IN (Select DISTINCT Transactionid From DeducteeTransactions2013)"
                executequery(ws, True)
            End If
        Catch ex As Exception
            Clslogger.LogInfo("Error in SetTable2013 DeducteeTransactions2013 ModCommon")
        End Try

        ' These working variables are shared by both lookup-list sections below and are reset
        ' before each one.
        Dim id1 As String
        Dim id2 As String
        Dim rowItem() As String
        Dim colVal() As String

        'Nature of remittances

        id1 = ""
        id2 = ""
        rowItem = Nothing
        colVal = Nothing
        Try
            dt = Nothing
            ws = "select * from PickCode where PickCode=24 "
            dt = getTable(ws, True, False)
            ' The list is seeded only when no PickCode 24 row exists at all, so a partly filled
            ' list is never topped up here.
            If dt.Rows.Count > 0 Then
            Else
                Dim strByRl As String
                ' Each entry is label<Cr>order, and entries are joined by <Br>.
                strByRl = "ADVERTISEMENT FEE<Cr>1<Br>AMC CHARGES<Cr>2<Br>ARCHITECTURAL SERVICES<Cr>3<Br>BANDWIDTH CHARGES<Cr>4<Br>BROKEREAGE CHARGES<Cr>5<Br>BUSINESS INCOME OTHER THAN THAT COVERED BY CATEGORIES ABOVE <Cr>6<Br>CARGO HANDLING SERVICES INSPECTION & LOGISTICS SERVICES<Cr>7<Br>CELLULAR ROAMING CHARGES<Cr>8<Br>CHARTER HIRE CHARGES (SHIPPING)<Cr>9<Br>CLEARING & FORWARDING CHARGES<Cr>10<Br>COMMISSION<Cr>11<Br>COMMUNICATION CHARGES<Cr>12<Br>CONSULTING SERVICES<Cr>13<Br>DESIGNING FEE<Cr>14<Br>DIRECTORS FEES <Cr>15<Br>DIVIDEND<Cr>16<Br>DRILLING<Cr>17<Br>ENGINEERING SERVICES<Cr>18<Br>EQUIPMENT RENTAL CHARGES<Cr>19<Br>FABRICATION SERVICES<Cr>20<Br>FEES FOR TECHNICAL SERVICES/ FEES FOR INCLUDED SERVICES <Cr>21<Br>FREIGHT CHARGES<Cr>22<Br>INCOME FROM IMMOVEABLE PROPERTY<Cr>23<Br>INCOME FROM SHIPPING, INLAND WATERWAYS Or AIR TRANSPORT <Cr>24<Br>INSTALLATION & COMMISSIONING SERVICES<Cr>25<Br>INSURANCE COMMISSIONS <Cr>26<Br>INTEREST PAYMENT<Cr>27<Br>INVESTMENT INCOME <Cr>28<Br>LEASE PAYMENT<Cr>29<Br>LICENSING FEE<Cr>30<Br>LONG TERM CAPITAL GAINS <Cr>31<Br>MEMBERSHIP FEE<Cr>32<Br>MOBILESTATION CHARGES<Cr>33<Br>PAYMENTS FOR SOFTWARE BUNDLED WITH HARDWARE <Cr>34<Br>PAYMENTS FOR SOFTWARE BUNDLED WITH HARDWARE'<Cr>35<Br>PAYMENTS TO PROFESSORS, TEACHERS OR RESEARCH SCHOLARS <Cr>36<Br>PAYMENTS TO SPORTS PERSON & ARTISTS<Cr>37<Br>PAYMENTS TO STUDENTS OR BUSINESS APPRENTICE <Cr>38<Br>PENSIONS(OTHER THAN THOSE RELATED TO PAST EMPLOYMENT)<Cr>39<Br>PROCESSING CHARGES<Cr>40<Br>PROFESSIONAL SERVICES<Cr>41<Br>PURCHASE OF SOFTWARE<Cr>42<Br>R&D CHARGES<Cr>43<Br>REGISTRATION CHARGES<Cr>44<Br>REIMBURSEMENT OF EXPENSES<Cr>45<Br>REPATRIATION OF SURPLUS FUNDS<Cr>46<Br>RETAINERSHIP FEES<Cr>47<Br>RETENTION FEES<Cr>48<Br>ROYALTY<Cr>49<Br>SALES AND MARKETING SERVICES<Cr>50<Br>SEISMIC DATA PROCESSING<Cr>51<Br>SHORT TERM CAPITAL GAINS <Cr>52<Br>SOFTWARE LICENCES<Cr>53<Br>SPONSORSHIP FEES<Cr>54<Br>SUBSCRIPTION FEES<Cr>55<Br>SUPERVISION CHARGES<Cr>56<Br>SURVEY FEES<Cr>57<Br>TELECASTING SERVICES<Cr>58<Br>TENDER FEES<Cr>59<Br>TESTING CHARGES<Cr>60<Br>TRAINING<Cr>61<Br>WARRANTY SERVICES<Cr>62<Br>WINNING FROM HORSE RACES. <Cr>63<Br>WINNING FROM LOTTERIES, CROSSWORD PUZZLES, CARD GAMES AND OTHER GAMES OF ANY SORT.<Cr>64<Br>CONSULAR RECEIPTS<Cr>65<Br>OTHER INCOME / OTHER (NOT IN THE NATURE OF INCOME)<Cr>99"
                ' Splitting on <Br> gives one "label<Cr>order" string per entry. Splitting that on
                ' <Cr> gives the label in index 0 and the order in index 1.
                rowItem = Split(strByRl, "<Br>")
                ' One GUID is made for the whole list and written as PickId on every row, which
                ' ties the rows into one group. Each row also gets its own PickItemId GUID.
                id1 = Guid.NewGuid.ToString
                For i1 As Integer = 0 To rowItem.Length - 1
                    colVal = Split(rowItem(i1).ToString, "<Cr>")
                    id2 = Guid.NewGuid.ToString
                    ' The label has single quotes doubled for the SQL literal, so an entry ending
                    ' in an apostrophe is stored with the apostrophe intact. Val turns the order
                    ' text into a number, for example "ROYALTY<Cr>49" gives Text ROYALTY and
                    ' Order1 49.
                    ws = "INSERT INTO PickCode ([PickItemId], [PickId], [PickCode], [Text], [Order1]) Values('" & id2 & "', '" & id1 & "', 24" & ", '" & Replace(colVal(0).ToString, "'", "''", , , CompareMethod.Text) & "', " & Val(colVal(1).ToString) & ")"
                    executequery(ws, True)
                Next
            End If
        Catch ex As Exception
            Clslogger.LogInfo("Error in SetTable2013 PickCode (Nature of Remittances) ModCommon")
        End Try

        'Country Names
        Dim strByMT As String
        id1 = ""
        id2 = ""
        rowItem = Nothing
        colVal = Nothing
        Try
            dt = Nothing

            ws = "select * from PickCode where PickCode=29 "
            dt = getTable(ws, True, False)

            ' When PickCode 29 is empty the full country list is inserted. Otherwise only the
            ' BAHAMAS/287 entry is checked and added.
            If dt.Rows.Count = 0 Then
                'add static values to variable and then insert
                strByMT = "AFGHANISTAN<Cr>01<Br>AKROTIRI<Cr>02<Br>ALBANIA<Cr>03<Br>ALGERIA<Cr>04<Br>AMERICAN SAMOA<Cr>05<Br>ANDORRA<Cr>06<Br>ANGOLA<Cr>07<Br>ANGUILLA<Cr>08<Br>ANTARCTICA<Cr>09<Br>ANTIGUA AND BARBUDA<Cr>10<Br>ARGENTINA<Cr>11<Br>ARMENIA<Cr>12<Br>ARUBA<Cr>13<Br>ASHMORE AND CARTIER ISLANDS<Cr>14<Br>AUSTRALIA<Cr>15<Br>AUSTRIA<Cr>16<Br>AZERBAIJAN<Cr>17<Br>BAHRAIN<Cr>18<Br>BAILIWICK OF GUERNSEY<Cr>19<Br>BAILIWICK OF JERSEY<Cr>20<Br>BAKER ISLAND<Cr>21<Br>BANGLADESH<Cr>22<Br>BARBADOS<Cr>23<Br>BELARUS<Cr>24<Br>BELGIUM<Cr>25<Br>BELIZE<Cr>26<Br>BENIN PORTO<Cr>27<Br>BERMUDA<Cr>28<Br>BHUTAN<Cr>29<Br>BOLIVIA<Cr>30<Br>BOSNIAAND HERZEGOVINA<Cr>31<Br>BOTSWANA<Cr>32<Br>BOUVET ISLAND<Cr>33<Br>BRAZIL<Cr>34<Br>BRITISH INDIAN OCEAN TERRITORY<Cr>35<Br>BRUNEI<Cr>36<Br>BULGARIA<Cr>37<Br>BURKINA FASO<Cr>38<Br>BURUNDI<Cr>39<Br>CAMBODIA<Cr>40<Br>CAMEROON<Cr>41<Br>CANADA<Cr>42<Br>CAPE VERDE<Cr>43<Br>CAYMAN ISLANDS<Cr>44<Br>CENTRAL AFRICAN REPUBLIC<Cr>45<Br>CHAD<Cr>46<Br>CHILE<Cr>47<Br>CHINA<Cr>48<Br>CHRISTMAS ISLAND<Cr>49<Br>CLIPPERTON ISLAND<Cr>50<Br>COCOS (KEELING) ISLANDS<Cr>51<Br>COLOMBIA<Cr>52<Br>COMMONWEALTH OF PUERTO RICO<Cr>53<Br>COMMONWEALTH OF THE NORTHERN MARIANA ISLANDS<Cr>54<Br>COMOROS<Cr>55<Br>CONGO,DEMOCRATIC REPUBLIC OF THE<Cr>56<Br>CONGO,REPUBLIC OF THE<Cr>57<Br>COOK ISLANDS<Cr>58<Br>CORAL SEA ISLANDS<Cr>59<Br>CORAL SEA ISLANDS TERRITORY<Cr>60<Br>COSTA RICA<Cr>61<Br>COTE D'IVOIRE<Cr>62<Br>CROATIA<Cr>63<Br>CUBA<Cr>64<Br>CYPRUS<Cr>65<Br>CZECH REPUBLIC<Cr>66<Br>DENMARK<Cr>67<Br>DEPARTMENTAL COLLECTIVITY OF MAYOTTE<Cr>68<Br>DHEKELIA<Cr>69<Br>DJIBOUTI<Cr>70<Br>DOMINICA<Cr>71<Br>DOMINICAN REPUBLIC<Cr>72<Br>EAST TIMOR (TIMORLASTE)<Cr>73<Br>ECUADOR<Cr>74<Br>EGYPT<Cr>75<Br>ELSALVADOR<Cr>76<Br>EQUATORIAL GUINEA<Cr>77<Br>ERITREA<Cr>78<Br>ESTONIA<Cr>79<Br>ETHIOPIA<Cr>80<Br>FALKLAND ISLANDS (ISLAS MALVINAS)<Cr>81<Br>FAROE ISLANDS<Cr>82<Br>FIJI<Cr>83<Br>FINLAND<Cr>84<Br>FRANCE<Cr>85<Br>FRENCH GUIANA<Cr>86<Br>FRENCH POLYNESIA<Cr>87<Br>FRENCH SOUTHERN ISLANDS<Cr>88<Br>GABON<Cr>89<Br>GEORGIA<Cr>90<Br>GERMANY<Cr>91<Br>GEURNSEY<Cr>92<Br>GHANA<Cr>93<Br>GIBRALTAR<Cr>94<Br>GREECE<Cr>95<Br>GREENLAND<Cr>96<Br>GRENADA<Cr>97<Br>GUADELOUPE<Cr>98<Br>GUAM<Cr>100<Br>GUATEMALA<Cr>101<Br>GUERNSEY<Cr>102<Br>GUINEA<Cr>103<Br>GUINEABISSAU<Cr>104<Br>GUYANA<Cr>105<Br>HAITI<Cr>106<Br>HEARD ISLAND AND MCDONALD ISLANDS<Cr>107<Br>HONDURAS<Cr>108<Br>HONG KONG<Cr>109<Br>HOWLAND ISLAND<Cr>110<Br>HUNGARY<Cr>111<Br>ICELAND<Cr>112<Br>INDIA<Cr>113<Br>INDONESIA<Cr>114<Br>IRAN<Cr>115<Br>IRAQ<Cr>116<Br>IRELAND<Cr>117<Br>ISLE OF MAN<Cr>118<Br>ISRAEL<Cr>119<Br>ITALY<Cr>120<Br>JAMAICA<Cr>121<Br>JAN MAYEN<Cr>122<Br>JAPAN<Cr>123<Br>JARVIS ISLAND<Cr>124<Br>JERSEY<Cr>125<Br>JOHNSTON ATOLL<Cr>126<Br>JORDAN<Cr>127<Br>KAZAKHSTAN<Cr>128<Br>KENYA<Cr>129<Br>KINGMAN REEF<Cr>130<Br>KIRIBATI<Cr>131<Br>KOREA, NORTH<Cr>132<Br>KOREA, SOUTH<Cr>133<Br>KOSOVO<Cr>134<Br>KUWAIT<Cr>135<Br>KYRGYZSTAN<Cr>136<Br>LAOS<Cr>137<Br>LATVIA<Cr>138<Br>LEBANON<Cr>139<Br>LESOTHO<Cr>140<Br>LIBERIA<Cr>141<Br>LIBYA<Cr>142<Br>LIECHTENSTEIN<Cr>143<Br>LITHUANIA<Cr>144<Br>LUXEMBOURG<Cr>145<Br>MACAU<Cr>146<Br>MACEDONIA<Cr>147<Br>MADAGASCAR<Cr>148<Br>MALAWI<Cr>149<Br>MALAYSIA<Cr>150<Br>MALAYSIA (LABUAN)<Cr>151<Br>MALDIVES<Cr>152<Br>MALI<Cr>153<Br>MALTA<Cr>154<Br>MARSHALLISLANDS<Cr>155<Br>MARTINIQUE<Cr>156<Br>MAURITANIA<Cr>157<Br>MAURITIUS<Cr>158<Br>MAYOTTE<Cr>159<Br>UNITED MEXICAN STATES<Cr>160<Br>MICRONESIA, FEDERATED STATES OF<Cr>161<Br>MIDWAY ISLANDS<Cr>162<Br>MOLDOVA<Cr>163<Br>MONACO<Cr>164<Br>MONGOLIA<Cr>165<Br>MONTENEGRO<Cr>166<Br>MONTSERRAT<Cr>167<Br>MOROCCO<Cr>168<Br>MOZAMBIQUE<Cr>169<Br>MYANMAR (BURMA)<Cr>170<Br>NAMIBIA<Cr>171<Br>NAURU<Cr>172<Br>NAVASSA ISLAND<Cr>173<Br>NEPAL<Cr>174<Br>NETHERLANDS<Cr>175<Br>NETHERLANDS ANTILLES<Cr>176<Br>NEW CALEDONIA<Cr>177<Br>NEWZEALAND<Cr>178<Br>NICARAGUA<Cr>179<Br>NIGER<Cr>180<Br>NIGERIA<Cr>181<Br>NIUE<Cr>182<Br>NORFOLK ISLAND<Cr>183<Br>NORTHERN MARIANA ISLANDS<Cr>184<Br>NORWAY<Cr>185<Br>OMAN<Cr>186<Br>PAKISTAN<Cr>187<Br>PALAU<Cr>188<Br>PALMYRA ATOLL<Cr>189<Br>PANAMA<Cr>190<Br>PAPUA NEW GUINEA<Cr>191<Br>PARACEL ISLANDS<Cr>192<Br>PARAGUAY<Cr>193<Br>PERU<Cr>194<Br>PHILIPPINES<Cr>195<Br>PITCAIRN ISLANDS<Cr>196<Br>PITCAIRN, HENDERSON, DUCIE, AND OENO ISLANDS<Cr>197<Br>POLAND<Cr>198<Br>PORTUGAL<Cr>199<Br>PUERTO RICO<Cr>200<Br>QATAR<Cr>201<Br>REUNION<Cr>202<Br>ROMANIA<Cr>203<Br>RUSSIA<Cr>204<Br>RWANDA<Cr>205<Br>SAINT BARTHELEMY<Cr>206<Br>SAINT HELENA<Cr>207<Br>SAINT KITTS AND NEVIS<Cr>208<Br>SAINT LUCIA<Cr>209<Br>SAINT MARTIN<Cr>210<Br>SAINT PIERRE AND MIQUELON<Cr>211<Br>SAINT VINCENT AND THE GRENADINES<Cr>212<Br>SAMOA<Cr>213<Br>SANMARINO<Cr>214<Br>SAO TOME AND PRINCIPE<Cr>215<Br>SAUDI ARABIA<Cr>216<Br>SENEGAL<Cr>217<Br>SERBIA<Cr>218<Br>SEYCHELLES<Cr>219<Br>SIERRA LEONE<Cr>220<Br>SINGAPORE<Cr>221<Br>SLOVAKIA<Cr>222<Br>SLOVENIA<Cr>223<Br>SOLOMON ISLANDS<Cr>224<Br>SOMALIA<Cr>225<Br>SOUTH AFRICA<Cr>226<Br>SOUTH GEORGIA AND SOUTH SANDWICH ISLANDS<Cr>227<Br>SPRATLY ISLANDS<Cr>228<Br>SPAIN<Cr>229<Br>SRI LANKA<Cr>230<Br>ST. VINCENT & GRENADINES<Cr>231<Br>SUDAN<Cr>232<Br>SURINAME<Cr>233<Br>SVALBARD<Cr>234<Br>SWAZILAND<Cr>235<Br>SWEDEN<Cr>236<Br>SWITZERLAND<Cr>237<Br>SYRIA<Cr>238<Br>TAIWAN<Cr>239<Br>TAJIKISTAN<Cr>240<Br>TANZANIA<Cr>241<Br>TERRITORIAL COLLECTIVITY OF ST. PIERRE & MIQUELON<Cr>242<Br>TERRITORY OF AMERICAN SAMOA<Cr>243<Br>TERRITORY OF ASHMORE AND CARTIER ISLANDS<Cr>244<Br>TERRITORY OF CHRISTMAS ISLAND<Cr>245<Br>TERRITORY OF COCOS (KEELING) ISLANDS<Cr>246<Br>TERRITORY OF GUAM<Cr>247<Br>TERRITORY OF HEARD ISLAND & MCDONALD ISLANDS<Cr>248<Br>TERRITORY OF NORFOLK ISLAND<Cr>249<Br>THAILAND<Cr>250<Br>THE BAHAMAS<Cr>251<Br>THE GAMBIA<Cr>252<Br>TOGO<Cr>253<Br>TOKELAU<Cr>254<Br>TONGA<Cr>255<Br>TRINIDAD AND TOBAGO<Cr>256<Br>TUNISIA<Cr>257<Br>TURKEY<Cr>258<Br>TURKMENISTAN<Cr>259<Br>TURKS AND CAICOS ISLANDS<Cr>260<Br>TUVALU<Cr>261<Br>UGANDA<Cr>262<Br>UKRAINE<Cr>263<Br>UNITED ARAB EMIRATES<Cr>264<Br>UNITED KINGDOM<Cr>265<Br>UNITED STATES VIRGIN ISLANDS<Cr>266<Br>UNITED STATES OF AMERICA<Cr>267<Br>URUGUAY<Cr>268<Br>UZBEKISTAN<Cr>269<Br>VANUATU<Cr>270<Br>VATICAN CITY (HOLYSEE)<Cr>271<Br>VENEZUELA<Cr>272<Br>VIETNAM<Cr>273<Br>VIRGIN ISLANDS, BRITISH<Cr>274<Br>VIRGIN ISLANDS, U.S.<Cr>275<Br>WAKE ISLAND<Cr>276<Br>WALLIS AND FUTUNA<Cr>277<Br>WESTERN SAHARA<Cr>278<Br>YEMEN<Cr>279<Br>ZAMBIA<Cr>280<Br>ZIMBABWE<Cr>281<Br>COMBODIA<Cr>282<Br>CONGO<Cr>283<Br>IVORY COAST<Cr>284<Br>WEST INDIES<Cr>285<Br>BRITISH VIRGIN ISLANDS<Cr>286<Br>BAHAMAS<Cr>287"
                rowItem = Split(strByMT, "<Br>")
                id1 = Guid.NewGuid.ToString
                For i1 As Integer = 0 To rowItem.Length - 1
                    colVal = Split(rowItem(i1).ToString, "<Cr>")
                    id2 = Guid.NewGuid.ToString
                    ' Val drops leading zeros, so "AFGHANISTAN<Cr>01" is stored with Order1 1.
                    ' "COTE D'IVOIRE" reaches SQL as 'COTE D''IVOIRE'.
                    ws = "INSERT INTO PickCode ([PickItemId], [PickId], [PickCode], [Text], [Order1]) Values('" & id2 & "', '" & id1 & "', 29" & ", '" & Replace(colVal(0).ToString, "'", "''", , , CompareMethod.Text) & "', " & Val(colVal(1).ToString) & ")"
                    executequery(ws, True)
                Next
            Else
                ' An empty result means no row with that exact Text and Order1 exists yet.
                Dim BahamasCN As String = GetScalarValue("select Text from PickCode where PickCode=29 AND Text='BAHAMAS' AND Order1=287")
                If BahamasCN.Trim.Length = 0 Then 'Bahamas with order1=287 not exists
                    ' Reuses the second column of the first existing PickCode 29 row as the
                    ' PickId, so the added entry joins the existing group rather than starting a
                    ' new one.
                    id1 = dt.Rows(0).Item(1).ToString
                    id2 = Guid.NewGuid.ToString
                    ws = "INSERT INTO PickCode ([PickItemId], [PickId], [PickCode], [Text], [Order1]) Values('" & id2 & "', '" & Replace(id1, "'", "''") & "', 29" & ", '" & "BAHAMAS" & "', " & 287 & ")"
                    executequery(ws, True)
                End If
            End If
        Catch ex As Exception
            Clslogger.LogInfo("Error in SetTable2013 PickCode (Country Name) ModCommon")
        End Try

        Try
            ' This SELECT only decides whether the UPDATE is needed. The UPDATE repeats the same
            ' null-or-zero filter.
            Dim str As String = "select * from HeadEntryTaxDeposit where (Ch_Qtr is null or Ch_Qtr = 0 ) "
            dt = getTable(str, True, False)
            If dt.Rows.Count > 0 Then
                ' Uses the same month-to-quarter mapping as the copy above, for example
                ' ChallanMonth 11 becomes 4. A month above 12 leaves Ch_Qtr NULL, so that row
                ' matches again on the next run.
                executequery("update HeadEntryTaxDeposit set Ch_Qtr= CASE WHEN [ChallanMonth]<=3 THEN 1 WHEN [ChallanMonth] >= 4 And [ChallanMonth]<=6 THEN 2 WHEN [ChallanMonth]>=7 And [ChallanMonth]<=9 THEN 3 WHEN [ChallanMonth]>=10 And [ChallanMonth]<=12 THEN 4 END where Ch_Qtr is null or Ch_Qtr = 0 ", True)
            End If
        Catch ex As Exception
            Clslogger.LogInfo("Error in Tabparent form load SetTable2013")
        End Try

        Try
            Dim str As String = "select * from HeadEntryTaxDeposit2013 where (Ch_Qtr is null or Ch_Qtr = 0 ) "
            dt = getTable(str, True, False)
            If dt.Rows.Count > 0 Then
                ' Backfills the 2013 challan table the same way. This has to happen before DDQtr
                ' is copied from it at the end.
                executequery("update HeadEntryTaxDeposit2013 set Ch_Qtr= CASE WHEN [ChallanMonth]<=3 THEN 1 WHEN [ChallanMonth] >= 4 And [ChallanMonth]<=6 THEN 2 WHEN [ChallanMonth]>=7 And [ChallanMonth]<=9 THEN 3 WHEN [ChallanMonth]>=10 And [ChallanMonth]<=12 THEN 4 END where Ch_Qtr is null or Ch_Qtr = 0 ", True)
            End If
        Catch ex As Exception
            Clslogger.LogInfo("Error in Tabparent form load SetTable2013")
        End Try
        Try
            ' The distinct DeducteeID list is used only as a presence check before the UPDATE.
            Dim str As String = "select Distinct DeducteeID from DeducteeTransactions where (DDNameT='' or DDNameT is null) "
            dt = getTable(str, True, False)
            If dt.Rows.Count > 0 Then
                ' Fills an empty or NULL DDNameT from DeducteeMaster.FirstName through the
                ' DeducteeID join. Transactions with no matching master row are left as they were.
                ws = "UPDATE dt SET dt.DDNameT = dm.FirstName FROM DeducteeTransactions dt INNER JOIN DeducteeMaster dm ON dt.DeducteeID = dm.DeducteeID WHERE dt.DDNameT IS NULL OR dt.DDNameT = ''"
                executequery(ws, True)
            End If
        Catch ex As Exception
            Clslogger.LogInfo("Error in Tabparent form DDNameT SetTable2013")
        End Try
        Try
            Dim str As String = "select Distinct DeducteeID from DeducteeTransactions2013 where (DDNameT='' or DDNameT is null) "
            dt = getTable(str, True, False)
            If dt.Rows.Count > 0 Then
                ' Does the same name backfill for the 2013 transaction table.
                ws = "UPDATE dt SET dt.DDNameT = dm.FirstName FROM DeducteeTransactions2013 dt INNER JOIN DeducteeMaster dm ON dt.DeducteeID = dm.DeducteeID WHERE dt.DDNameT = '' OR dt.DDNameT IS NULL;"
                executequery(ws, True)
            End If
        Catch ex As Exception
            Clslogger.LogInfo("Error in Tabparent form DDNameT SetTable2013")
        End Try
        dt.Dispose()

        Try

            ' Takes the database's table listing and searches its TABLE_NAME column, so the CREATE
            ' runs only when PreviousTokenNo is absent.
            dt = GetDataBaseTable()
            If dt.Select("TABLE_NAME='PreviousTokenNo'").Length > 0 Then

            Else
                ' SelFlag defaults to 'N' and ID is numbered automatically from 1, so inserts can
                ' leave both out.
                ws = "CREATE TABLE PreviousTokenNo(OrgId varchar(50) ,TokenNo varchar(15) ,FormCode varchar(4) , SelFlag varchar(1) DEFAULT 'N' , Finyear smallint  ,Quarter varchar(2) , ID int IDENTITY (1,1) )"
                executequery(ws, True)
            End If

        Catch ex As Exception
            Clslogger.LogInfo("Error in Tabparent form Create Table PreviousTokenNo")
            dt.Dispose()
        End Try
        dt.Dispose()

        ' Sets NULL bulk flags to 0 on all four tables before the loop below sets chosen rows to
        ' 1. Existing 1 values are not cleared. These four calls are not inside a Try in this
        ' method.
        executequery("Update DeducteeTransactions2013 Set BulkUpdFlag=0 where BulkUpdFlag is null ", True)
        executequery("Update DeducteeTransactions Set BulkUpdFlag=0 where BulkUpdFlag is null ", True)
        executequery("Update HeadEntryTaxDeposit Set CHBulkUpdFlag=0 where CHBulkUpdFlag is null ", True)
        executequery("Update HeadEntryTaxDeposit2013 Set CHBulkUpdFlag=0 where CHBulkUpdFlag is null ", True)
        Try
            ' Each revised transaction flagged U or D marks both its transaction and its challan
            ' for bulk update.
            Dim str As String = "select Transactionid,ChallanID, Finyear from DeducteeTransactionsRevised where RecordFlag in ('U','D') "
            dt = getTable(str, True, False)
            If dt.Rows.Count > 0 Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    ' The year decides which table pair is updated. 2013 or later goes to the 2013
                    ' tables, so 2012 goes to the base tables. A Finyear that CInt cannot convert
                    ' throws, and the Catch then ends the loop.
                    Dim finyr As Integer = CInt(dt.Rows(i).Item(2).ToString)
                    If finyr >= 2013 Then
                        ws = "UPDATE DeducteeTransactions2013 "
                        ws += " SET BulkUpdFlag = 1 "
                        ' Quotes in the id are doubled because the value is pasted into the SQL
                        ' text.
                        ws += " where Transactionid='" & Replace(dt.Rows(i).Item(0).ToString, "'", "''") & "'  "
                        executequery(ws, True)
                        ws = ""
                        ws = "UPDATE HeadEntryTaxDeposit2013 "
                        ws += " SET CHBulkUpdFlag = 1 "
                        ws += " where Challanid='" & Replace(dt.Rows(i).Item(1).ToString, "'", "''") & "'  "
                        executequery(ws, True)

                    Else
                        ws = "UPDATE DeducteeTransactions "
                        ws += " SET BulkUpdFlag = 1 "
                        ws += " where Transactionid='" & Replace(dt.Rows(i).Item(0).ToString, "'", "''") & "'  "
                        executequery(ws, True)
                        ws = ""
                        ws = "UPDATE HeadEntryTaxDeposit "
                        ws += " SET CHBulkUpdFlag = 1 "
                        ws += " where Challanid='" & Replace(dt.Rows(i).Item(1).ToString, "'", "''") & "'  "
                        executequery(ws, True)
                    End If

                Next
            End If
        Catch ex As Exception
            Clslogger.LogInfo("Error in Tabparent form BulkUpdFlag SetTable2013")
        End Try
        dt.Dispose()
        Try

            ' For FinYear 2013 26Q rows with SectionCode 94I, changes Option1 from '1' to '7'.
            ' Rows that already hold any other value are left alone.
            ws = "Update DeducteeTransactions2013 Set [Option1]='7' where Finyear=2013 And FormCode='26Q' and SectionCode='94I' and [Option1]='1' "
            executequery(ws, True)

        Catch ex As Exception
            Clslogger.LogInfo("Error in Tabparent form Create Table PreviousTokenNo")
        End Try
        '---------DDQtr (Quarter wise challan) in variance-----------'
        Dim dt1 As New DataTable
        Try
            ' Used only to check whether any DDQtr is still NULL.
            ws = "select DDQtr from DeducteeTransactions2013 where  DDQtr is null "
            dt1 = getTable(ws, True, False)
            If dt1.Rows.Count > 0 Then
                ' Copies each transaction's quarter from its challan, matched on both Orgid and
                ' Challanid. A transaction with no matching challan, or whose challan has a NULL
                ' Ch_Qtr, stays NULL.
                ws = "UPDATE DeducteeTransactions2013 SET DeducteeTransactions2013.DDQtr = HeadEntryTaxDeposit2013.Ch_Qtr "
                ws += " FROM DeducteeTransactions2013 inner join  HeadEntryTaxDeposit2013 on DeducteeTransactions2013.Orgid=HeadEntryTaxDeposit2013.Orgid "
                ws += " and DeducteeTransactions2013.Challanid=HeadEntryTaxDeposit2013.Challanid "
                ws += " where DeducteeTransactions2013.DDQtr is null "
                executequery(ws, True)

            End If

        Catch ex As Exception
            Clslogger.LogInfo("Error in Tabparent form DDQtr SetTable2013")
            dt1.Dispose()
        End Try
        dt1.Dispose()
    End Sub

    ''' <summary>Non-numeric input or Nothing gives 0 (as DataAccessLayer's ModCommon).</summary>
    Public Function CheckNumericValue(ByVal strValue As Object) As Double
        ' IsNumeric picks the value or 0, and CDbl converts whichever was picked, so "12.5" gives
        ' 12.5 and "abc" gives 0.
        Return CDbl(IIf(IsNumeric(strValue), strValue, 0))
    End Function

    Public Function NonNegativeValue(ByVal strValue As Object) As Double
        ' The comparison is made on the Object at run time, so a numeric string is compared as a
        ' number: "-2" gives 0 and 3.5 gives 3.5. Nothing compares as 0, is returned unchanged,
        ' and CDbl turns it into 0.
        Return CDbl(IIf(strValue < 0, 0, strValue))
    End Function

    ''' <summary>For callers holding the box as a Control: runs the RadTextBox or TextBox check it is.</summary>
    Public Function SetControlerror(ByRef xObj As Control, ByRef ErrProv As ErrorProvider, Optional OptionFlag As Boolean = False) As Boolean
        ' CType gives the call a typed argument, so the compiler picks the RadTextBox or TextBox
        ' overload here rather than calling this Control version again. Any other control returns
        ' False and leaves ErrProv unchanged.
        If TypeOf xObj Is Telerik.WinControls.UI.RadTextBox Then Return SetControlerror(CType(xObj, Telerik.WinControls.UI.RadTextBox), ErrProv, OptionFlag)
        If TypeOf xObj Is TextBox Then Return SetControlerror(CType(xObj, TextBox), ErrProv, OptionFlag)
        Return False
    End Function

End Module
