Imports BradaBex.ConSettings
Imports System.Globalization.CultureInfo
Imports System.Net.Mail
Imports System.ServiceProcess
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Microsoft.ApplicationBlocks.Data
Imports System.Text.RegularExpressions
Imports System.Net.Security
Imports System.Math
Imports System.Security.Cryptography.X509Certificates
Imports System.Data.Linq
Partial Public Class BradaBex2
    Inherits System.ServiceProcess.ServiceBase

    ''' <summary>
    ''' Rates one fax or call record by FID. Records not marked Received are priced from the dialled
    ''' ToNumber. Received records are priced from the user's number bank and company flags.
    ''' Commission rows are queued per reseller level, and everything is saved in one submit at the
    ''' end.
    ''' </summary>
    Public Sub RateCall(ByVal fid As Long, ByVal CompanyID As Integer)
        ' The context reads the Ccnn imported from ConSettings, so GetConnectionValues must have
        ' run before this call; GetUsersDataTableByCompanyDates does that. Every entity loaded
        ' here stays tracked until the single SubmitChanges at the end.
        Dim dc As New DBDataContext(Ccnn)
        ' Every branch of the dialled path assigns a value here. It stays 0 only if the "stl"
        ' remapping below returns 0.
        Dim ChosenProductID As Integer = 0
        ' First throws when no record has this FID. This sits outside the Try, so the caller gets
        ' the exception and nothing is marked rated.
        Dim newFax = (From q In dc.Faxes Where q.FID = fid Select q).First
        ' Money fields are cleared before rating, so a rerun never adds to old values. Revenue is
        ' not cleared here.
        newFax.Price = 0
        newFax.Commission = 0
        newFax.Cost = 0
        'Coming from hardware or 3rd party will always be incoming faxes
        Dim MyMonth, MyYear As String
        ' Holds the rate for the matched international prefix, in hundredths. It stays 0 for local
        ' numbers and is read only when IsInternational is True.
        Dim InternationalRate As Decimal
        ' Holds billable units whose meaning depends on the product type: 30-second blocks,
        ' 60-second blocks, raw seconds or stored minutes. Commission amounts per unit reuse it.
        Dim MinsIn As Double
        ' Set only on the dialled path. On the received path it stays False.
        Dim IsInternational As Boolean
        ' These start as the current month and year. Only the page-allowance branch reads them,
        ' and it overwrites them from DateSent first.
        MyMonth = Date.Now.Month.ToString
        MyYear = Date.Now.Year.ToString
        ' FreePages and PageRate start at 0 and are read only by the page-allowance branch,
        ' ProductTypeID 8, on the received path.
        Dim FreePages As Integer = 0
        Dim PageRate As Double = 0
        ' A single Try covers both paths. Any throw skips the rest of the pricing for this record
        ' and goes to the Catch near the end.
        Try
            'Clean the ToNumber field
            newFax.Price = 0
            newFax.Cost = 0
            ' The dialled path normalises ToNumber and prices from it. The received path
            ' normalises FromNumber, but it still chooses its product from ToNumber.
            If Not newFax.Received Then
                ' The "+27" country code is removed entirely, so such a number is then handled as
                ' a local one. Any "+" that survives marks another country.
                newFax.ToNumber = newFax.ToNumber.Replace("(", "").Replace(")", "").Replace(" ", "").Replace("+27", "")
                IsInternational = False
                ' After "+27" is removed, any remaining plus sign means another country code. For
                ' example, "+44..." sets ChosenProductID to 16 here.
                If newFax.ToNumber.Contains("+") = True Then
                    IsInternational = True
                    ChosenProductID = 16
                End If
                ' The pattern keeps digits and lowercase letters, and the CType to Long then
                ' throws on any letter, which sends the record to the outer Catch. The Long round
                ' trip also drops leading zeros, so "0215551234" becomes "215551234". That is why
                ' the prefix tests below check both the form with "0" and the bare form.
                Dim rgx As Regex = New Regex("[^0-9a-z]")
                'strip all none none alpha numeric characters
                newFax.ToNumber = CType(rgx.Replace(newFax.ToNumber, ""), Long).ToString
                'IF the number is longer than 9 and does not start
                If ((newFax.ToNumber.Length > 9) And Not ((newFax.ToNumber.Length = 11) And (newFax.ToNumber.Substring(0, 2) = "27"))) Then
                    ' For example, "4420712345678" has 13 digits and is international, while
                    ' "27215551234" has 11 digits starting "27" and is not. A 10-digit number is
                    ' international whatever it starts with.
                    IsInternational = True
                    ' The 16 set here survives the international branch below, because that branch
                    ' sets only InternationalRate. The coversheet test can still replace it with
                    ' 18.
                    ChosenProductID = 16
                ElseIf newFax.ToNumber.Length = 11 Then
                    ' "27" without its plus is the country code too, and is removed as "+27" is.
                    newFax.ToNumber = newFax.ToNumber.Substring(2)
                End If
                ' Pages count the coversheet as one more page. A record with pages and zero
                ' seconds takes this branch even when the number is international, so
                ' InternationalRate stays 0 for it.
                If IIf(newFax.Coversheet, newFax.Pages + 1, newFax.Pages) > 0 And newFax.Seconds = 0 Then
                    'If its ONLY a coversheet
                    ChosenProductID = 18
                ElseIf IsInternational = True Then
                    ' This is a longest-prefix match, tried from 9 digits down to 1. A failed
                    ' lookup makes First throw, and so does a Substring longer than the number.
                    ' Either one drops to the next shorter prefix. For "4420712345678", the
                    ' prefixes tried are "442071234", then "44207123", and so on down to "4".
                    Dim MatchedInternational As Object
                    Try
                        Dim prefix As String = newFax.ToNumber.Substring(0, 9)
                        ' Code is compared by exact equality with the prefix text. If several rows
                        ' share a code, First takes one of them.
                        MatchedInternational = (From q In dc.Internationals Where q.Code = prefix Select q).First
                    Catch
                        Try
                            Dim prefix As String = newFax.ToNumber.Substring(0, 8)
                            MatchedInternational = (From q In dc.Internationals Where q.Code = prefix Select q).First
                        Catch
                            Try
                                ' For example, a 7-digit number such as "1234567" fails both the
                                ' 9-digit and 8-digit tries at Substring, so its first real query
                                ' is for "1234567".
                                Dim prefix As String = newFax.ToNumber.Substring(0, 7)
                                MatchedInternational = (From q In dc.Internationals Where q.Code = prefix Select q).First
                            Catch
                                Try
                                    Dim prefix As String = newFax.ToNumber.Substring(0, 6)
                                    MatchedInternational = (From q In dc.Internationals Where q.Code = prefix Select q).First
                                Catch
                                    Try
                                        Dim prefix As String = newFax.ToNumber.Substring(0, 5)
                                        MatchedInternational = (From q In dc.Internationals Where q.Code = prefix Select q).First
                                    Catch
                                        Try
                                            Dim prefix As String = newFax.ToNumber.Substring(0, 4)
                                            MatchedInternational = (From q In dc.Internationals Where q.Code = prefix Select q).First
                                        Catch
                                            Try
                                                Dim prefix As String = newFax.ToNumber.Substring(0, 3)
                                                MatchedInternational = (From q In dc.Internationals Where q.Code = prefix Select q).First
                                            Catch
                                                Try
                                                    Dim prefix As String = newFax.ToNumber.Substring(0, 2)
                                                    MatchedInternational = (From q In dc.Internationals Where q.Code = prefix Select q).First
                                                Catch
                                                    Try
                                                        Dim prefix As String = newFax.ToNumber.Substring(0, 1)
                                                        MatchedInternational = (From q In dc.Internationals Where q.Code = prefix Select q).First
                                                    Catch
                                                    End Try
                                                End Try
                                            End Try
                                        End Try
                                    End Try
                                End Try
                            End Try
                        End Try
                    End Try
                    Try
                        ' MatchedInternational is Object, so Price is read late-bound. If no prefix
                        ' matched, MatchedInternational is Nothing, this read throws, and the rate
                        ' becomes 0. InternationalRate is kept in hundredths: a Price of 1.25 gives
                        ' InternationalRate 125.
                        InternationalRate = MatchedInternational.Price * 100
                    Catch
                        ' With a zero rate, every international formula below prices the record at
                        ' 0.
                        InternationalRate = 0
                    End Try
                ElseIf newFax.CompanyTypeID = 2 Then
                    'SA Prefixes
                    'outbound
                    If newFax.ToNumber.StartsWith("01") Or newFax.ToNumber.StartsWith("02") Or newFax.ToNumber.StartsWith("03") Or newFax.ToNumber.StartsWith("04") Or newFax.ToNumber.StartsWith("05") Or newFax.ToNumber.StartsWith("06") Or newFax.ToNumber.StartsWith("1") Or newFax.ToNumber.StartsWith("2") Or newFax.ToNumber.StartsWith("3") Or newFax.ToNumber.StartsWith("4") Or newFax.ToNumber.StartsWith("5") Or newFax.ToNumber.StartsWith("6") Then
                        ' CompanyTypeID 2 has its own product set: 12 for numbers starting 1 to 6,
                        ' 4 for 87, 15 for 86, 20 for 800, 13 for any other start with 7 or 8, and
                        ' 38 otherwise.
                        ChosenProductID = 12
                    ElseIf newFax.ToNumber.StartsWith("087") Or newFax.ToNumber.StartsWith("87") Then
                        ' This is tested before the general 7/8 rule at the end, so "871234567"
                        ' gets 4 rather than 13.
                        ChosenProductID = 4
                    ElseIf newFax.ToNumber.StartsWith("086") Or newFax.ToNumber.StartsWith("86") Then
                        ChosenProductID = 15
                    ElseIf newFax.ToNumber.StartsWith("0800") Or newFax.ToNumber.StartsWith("800") Then
                        ' Order matters here as well: "800" is tested before the general 7/8 rule,
                        ' so "800123456" gets 20 rather than 13.
                        ChosenProductID = 20
                    ElseIf newFax.ToNumber.StartsWith("07") Or newFax.ToNumber.StartsWith("08") Or newFax.ToNumber.StartsWith("7") Or newFax.ToNumber.StartsWith("8") Then
                        ChosenProductID = 13
                    Else
                        ' Reached by numbers starting 9, or by "0" alone, since the Long
                        ' conversion leaves no other leading zero.
                        ChosenProductID = 38
                    End If
                Else
                    'incoming
                    If newFax.ToNumber.StartsWith("01") Or newFax.ToNumber.StartsWith("02") Or newFax.ToNumber.StartsWith("03") Or newFax.ToNumber.StartsWith("04") Or newFax.ToNumber.StartsWith("05") Or newFax.ToNumber.StartsWith("06") Or newFax.ToNumber.StartsWith("1") Or newFax.ToNumber.StartsWith("2") Or newFax.ToNumber.StartsWith("3") Or newFax.ToNumber.StartsWith("4") Or newFax.ToNumber.StartsWith("5") Or newFax.ToNumber.StartsWith("6") Then
                        'goes to land line
                        ChosenProductID = 7
                    ElseIf newFax.ToNumber.StartsWith("087") Or newFax.ToNumber.StartsWith("87") Then
                        'goes to voip
                        ChosenProductID = 9
                    ElseIf newFax.ToNumber.StartsWith("086") Or newFax.ToNumber.StartsWith("86") Then
                        'goes to 8xxx number
                        ChosenProductID = 10
                    ElseIf newFax.ToNumber.StartsWith("0800") Or newFax.ToNumber.StartsWith("800") Then
                        'tollfree product number
                        ChosenProductID = 20
                    ElseIf newFax.ToNumber.StartsWith("07") Or newFax.ToNumber.StartsWith("08") Or newFax.ToNumber.StartsWith("7") Or newFax.ToNumber.StartsWith("8") Then
                        'goes to cellular number
                        ChosenProductID = 8
                    Else
                        ' Every CompanyTypeID other than 2 uses this second mapping. Only the 800
                        ' numbers, with 20, and this fallback, with 38, get the same product in
                        ' both mappings.
                        ChosenProductID = 38
                    End If
                End If
                Try
                    If newFax.GroupCode.ToLower.StartsWith("stl") Then
                        ' A GroupCode starting "stl" in any case swaps ChosenProductID for its
                        ' Stratus_Profax_Ratings mapping. If there is no mapping, or GroupCode is
                        ' Nothing, the exception is swallowed and ChosenProductID is kept as
                        ' chosen above.
                        ChosenProductID = CType((From q In dc.Stratus_Profax_Ratings Where q.Profax_ID = ChosenProductID Select q.Stratus_ID).First, Integer)
                    End If
                Catch ex As Exception
                End Try
                ' First throws when no Product has this ID. The outer Catch then takes over, and
                ' the record is saved as rated with Price and Cost still 0.
                newFax.Product = (From q In dc.Products Where q.ID = ChosenProductID Select q).First
                ' Only these five statuses are priced. Every other status is stored under product
                ' 21 with zero money.
                If newFax.StatusID = 16 Or newFax.StatusID = 17 Or newFax.StatusID = 21 Or newFax.StatusID = 26 Or newFax.StatusID = 32 Then
                    ' The check fails only if the "stl" remapping gave 0 or less. In that case no
                    ' price is set, Price and Cost stay 0, and Product keeps the row looked up
                    ' above.
                    If ChosenProductID > 0 Then
                        ' Each product type has its own unit and formula. Product.Value and
                        ' InternationalRate are both in hundredths, so every result is divided by
                        ' 100 and rounded to 2 places.
                        If newFax.Product.ProductTypeID = 1 Then
                            'international 
                            'receives in 30s blocks at subrate
                            MinsIn = Ceiling(CType(newFax.Seconds, Double) / 30)
                            ' For example, 65 s gives Ceiling(65 / 30) = 3 blocks, and at Value 40
                            ' the price is 120 / 100 = 1.20. A 0-second record is raised to 1
                            ' block.
                            If (MinsIn < 1) Then MinsIn = 1
                            ' The international rate takes the place of Product.Value. At rate 125
                            ' and 3 blocks, the price is 3.75.
                            If IsInternational = True Then ' Stratus bill
                                newFax.Price = Decimal.Round(CType(InternationalRate * MinsIn, Decimal) / 100, 2)
                            Else
                                newFax.Price = Decimal.Round(CType(newFax.Product.Value * MinsIn, Decimal) / 100, 2)
                            End If
                            ' Type 1 queues no commission rows; only its Revenue is set.
                            newFax.Revenue = newFax.Price
                        ElseIf newFax.Product.ProductTypeID = 2 Then
                            'Local and tollfree
                            'billed at cost X 2 in 60 second blocks
                            MinsIn = Ceiling(CType(newFax.Seconds, Double) / 60)
                            ' No minimum applies here, so 0 s gives 0 blocks and a price of 0. For
                            ' a local number, 61 s makes 2 blocks, and at Value 30 the price is 30
                            ' × 2 × 2 = 120, giving 1.20. International prices are not doubled.
                            If IsInternational = True Then ' Stratus bill
                                newFax.Price = Decimal.Round(CType(InternationalRate * MinsIn, Decimal) / 100, 2)
                            Else
                                newFax.Price = Decimal.Round(CType(newFax.Product.Value * 2 * MinsIn, Decimal) / 100, 2)
                            End If
                            ' If the level query fails, no commission rows are queued, and pricing
                            ' carries on unaffected.
                            Try
                                'Commissions
                                Dim LevelRows = SqlHelper.ExecuteDataset(Ccnn, CommandType.Text, "select l.ID as LevelID, l.Value, p.CommissionTypeID, pl.Commission, pl.SubCommission from ProductLevel pl, Product p, Level l where pl.LevelID = l.ID and pl.ProductID = p.ID and pl.ProductID = @ProductID", New SqlParameter("@ProductID", newFax.Product.ID)).Tables(0)

                                ' Level is the one GetUsersDataTableByCompanyDates copies from the
                                ' company just before RateCall. When the record has no Level, this
                                ' read throws and ends the commission step before any row is
                                ' queued.
                                Dim tmp = CType(newFax.Level.Value, String)

                                ' One row is inserted for every level of the product. A level with
                                ' a higher Value than the record's level gets 0. An equal level
                                ' gets Commission, and a lower level gets SubCommission.
                                ' CommissionTypeID 1 is a percentage of Price; any other type is
                                ' an amount per unit. A row that cannot be compared or converted
                                ' is skipped, and the rest still run.
                                For Each drow As DataRow In LevelRows.Rows
                                    Try
                                        If drow("CommissionTypeID") = 1 Then
                                            ' drow("Value") is the Level table's Value for that
                                            ' row, compared late-bound with the record's own level
                                            ' Value.
                                            If (drow("Value") > newFax.Level.Value) Then
                                                Dim newCommission As New FaxCommission
                                                ' FaxID ties each commission row to this record by
                                                ' its FID. The rows reach the database only when the
                                                ' final SubmitChanges runs.
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = 0
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            ElseIf (drow("Value") = newFax.Level.Value) Then
                                                ' Each row whose Value equals the record's level
                                                ' gets the full Commission, so two levels sharing
                                                ' that Value both receive it.
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                ' For example, a Price of 1.60 at Commission 10
                                                ' gives 0.16.
                                                newCommission.Commission = CDec(Math.Round(((newFax.Price * drow("Commission")) / 100), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            Else
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                ' A lower level takes SubCommission percent of
                                                ' Price. At Price 1.60 and SubCommission 5, it gets
                                                ' 0.08.
                                                newCommission.Commission = CDec(Math.Round(((newFax.Price * drow("SubCommission")) / 100), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            End If
                                        Else
                                            If (drow("Value") > newFax.Level.Value) Then
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = 0
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            ElseIf (drow("Value") = newFax.Level.Value) Then
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                ' Here the unit is MinsIn. For example, 2 minutes at
                                                ' 0.50 gives 1.00.
                                                newCommission.Commission = CDec(Math.Round((MinsIn * drow("Commission")), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)

                                            Else
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                ' Lower levels get SubCommission per block. For
                                                ' example, 2 blocks at 0.25 give 0.50.
                                                newCommission.Commission = CDec(Math.Round((MinsIn * drow("SubCommission")), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)

                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Next
                            Catch ex As Exception

                            End Try
                            ' Revenue copies Price before the billable check below, which can
                            ' still zero both.
                            newFax.Revenue = newFax.Price
                        ElseIf newFax.Product.ProductTypeID = 3 Then
                            'per page
                            'price x 1 page
                            newFax.Price = Decimal.Round(CType(newFax.Product.Value * IIf(newFax.Coversheet, newFax.Pages + 1, newFax.Pages), Decimal) / 100, 2)
                            ' An example price for this type: Value 20 with 3 pages and a
                            ' coversheet counts as 4 pages, giving 80 / 100 = 0.80. A 10 percent
                            ' level commission on that is 0.08. This type does not use
                            ' InternationalRate.
                            Try
                                'Commissions
                                Dim LevelRows = SqlHelper.ExecuteDataset(Ccnn, CommandType.Text, "select l.ID as LevelID, l.Value, p.CommissionTypeID, pl.Commission, pl.SubCommission from ProductLevel pl, Product p, Level l where pl.LevelID = l.ID and pl.ProductID = p.ID and pl.ProductID = @ProductID", New SqlParameter("@ProductID", newFax.Product.ID)).Tables(0)

                                For Each drow As DataRow In LevelRows.Rows
                                    Try
                                        If drow("CommissionTypeID") = 1 Then
                                            If (drow("Value") > newFax.Level.Value) Then
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = 0
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            ElseIf (drow("Value") = newFax.Level.Value) Then
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = CDec(Math.Round(((newFax.Price * drow("Commission")) / 100), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            Else
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = CDec(Math.Round(((newFax.Price * drow("SubCommission")) / 100), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            End If
                                        Else
                                            If (drow("Value") > newFax.Level.Value) Then
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = 0
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            ElseIf (drow("Value") = newFax.Level.Value) Then
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                ' The amount basis for this per-page product is the
                                                ' record's Minutes value, not its page count.
                                                newCommission.Commission = CDec(Math.Round((newFax.Minutes * drow("Commission")), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            Else
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = CDec(Math.Round((newFax.Minutes * drow("SubCommission")), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Next
                            Catch ex As Exception

                            End Try
                            newFax.Revenue = newFax.Price
                        ElseIf newFax.Product.ProductTypeID = 5 Then
                            'callcentre per second
                            MinsIn = CType(newFax.Seconds, Double)
                            ' No minimum applies, so 0 s prices at 0. For international numbers,
                            ' the hundredths rate is spread over 30 seconds, so rate 125 over 60 s
                            ' gives 250 / 100 = 2.50.
                            If IsInternational = True Then
                                newFax.Price = Decimal.Round(CType(CType(InternationalRate / 30, Double) * MinsIn, Decimal) / 100, 2)
                            Else
                                ' Value is per 30 seconds, so it is divided by 30 to get a
                                ' per-second rate. For example, Value 45 over 100 s gives 150 /
                                ' 100 = 1.50.
                                newFax.Price = Decimal.Round(CType(newFax.Product.Value / 30 * MinsIn, Decimal) / 100, 2)
                            End If
                            ' Both commission bases here are per second. One is a percentage of
                            ' the per-second Price; the other is a per-minute amount prorated by
                            ' Seconds.
                            Try
                                'Commissions
                                Dim LevelRows = SqlHelper.ExecuteDataset(Ccnn, CommandType.Text, "select l.ID as LevelID, l.Value, p.CommissionTypeID, pl.Commission, pl.SubCommission from ProductLevel pl, Product p, Level l where pl.LevelID = l.ID and pl.ProductID = p.ID and pl.ProductID = @ProductID", New SqlParameter("@ProductID", newFax.Product.ID)).Tables(0)

                                For Each drow As DataRow In LevelRows.Rows
                                    Try
                                        If drow("CommissionTypeID") = 1 Then
                                            If (drow("Value") > newFax.Level.Value) Then
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = 0
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            ElseIf (drow("Value") = newFax.Level.Value) Then
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = CDec(Math.Round(((newFax.Price * drow("Commission")) / 100), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            Else
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = CDec(Math.Round(((newFax.Price * drow("SubCommission")) / 100), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            End If
                                        Else
                                            If (drow("Value") > newFax.Level.Value) Then
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = 0
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            ElseIf (drow("Value") = newFax.Level.Value) Then
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                ' A per-minute rate is prorated per second. For
                                                ' example, 90 s at 1.20 gives 1.80.
                                                newCommission.Commission = CDec(Math.Round((newFax.Seconds * (drow("Commission") / 60)), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            Else
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                ' At lower levels, 90 s at SubCommission 0.60 give
                                                ' 0.90.
                                                newCommission.Commission = CDec(Math.Round((newFax.Seconds * (drow("SubCommission") / 60)), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Next
                            Catch ex As Exception

                            End Try
                            newFax.Revenue = newFax.Price
                        ElseIf newFax.Product.ProductTypeID = 6 Then
                            'Toll Free
                            'minimum of 30 seconds
                            MinsIn = CType(newFax.Seconds, Double)
                            ' For example, a 12-second call is billed as 30 s, which is 0.45 at
                            ' Value 45.
                            If MinsIn < 30 Then MinsIn = 30
                            ' International prices use the same 30-second floor. For a 12-second
                            ' call at rate 125, that gives 125 / 30 × 30 = 125, so 1.25.
                            If IsInternational = True Then
                                newFax.Price = Decimal.Round(CType(CType(InternationalRate / 30, Double) * MinsIn, Decimal) / 100, 2)
                            Else
                                newFax.Price = Decimal.Round(CType(newFax.Product.Value / 30 * MinsIn, Decimal) / 100, 2)
                            End If
                            ' Amount commissions here use MinsIn, the floored seconds, not
                            ' Seconds. A 12-second call at Commission 1.20 per minute gives 30 ×
                            ' 1.20 / 60 = 0.60.
                            Try
                                'Commissions
                                Dim LevelRows = SqlHelper.ExecuteDataset(Ccnn, CommandType.Text, "select l.ID as LevelID, l.Value, p.CommissionTypeID, pl.Commission, pl.SubCommission from ProductLevel pl, Product p, Level l where pl.LevelID = l.ID and pl.ProductID = p.ID and pl.ProductID = @ProductID", New SqlParameter("@ProductID", newFax.Product.ID)).Tables(0)

                                For Each drow As DataRow In LevelRows.Rows
                                    Try
                                        If drow("CommissionTypeID") = 1 Then
                                            If (drow("Value") > newFax.Level.Value) Then
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = 0
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            ElseIf (drow("Value") = newFax.Level.Value) Then
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = CDec(Math.Round(((newFax.Price * drow("Commission")) / 100), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            Else
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = CDec(Math.Round(((newFax.Price * drow("SubCommission")) / 100), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            End If
                                        Else
                                            If (drow("Value") > newFax.Level.Value) Then
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = 0
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            ElseIf (drow("Value") = newFax.Level.Value) Then
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = CDec(Math.Round((MinsIn * (drow("Commission") / 60)), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            Else
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = CDec(Math.Round((MinsIn * (drow("SubCommission") / 60)), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Next
                            Catch ex As Exception

                            End Try
                            newFax.Revenue = newFax.Price
                        ElseIf newFax.Product.ProductTypeID = 7 Then
                            'General bill every 30 secs at subrate - Tollfree
                            MinsIn = Ceiling(CType(newFax.Seconds, Double) / 30)
                            ' For example, 20 s is billed as 2 blocks, and 95 s as 4 blocks.
                            If MinsIn < 2 Then MinsIn = 2
                            ' For international numbers, rate 125 over 4 blocks gives 5.00.
                            If IsInternational = True Then ' Stratus bill
                                newFax.Price = Decimal.Round(CType(InternationalRate * MinsIn, Decimal) / 100, 2)
                            Else
                                ' At Value 45, 4 blocks give 180 / 100 = 1.80.
                                newFax.Price = Decimal.Round(CType(newFax.Product.Value * MinsIn, Decimal) / 100, 2)
                            End If
                            Try
                                'Commissions
                                Dim LevelRows = SqlHelper.ExecuteDataset(Ccnn, CommandType.Text, "select l.ID as LevelID, l.Value, p.CommissionTypeID, pl.Commission, pl.SubCommission from ProductLevel pl, Product p, Level l where pl.LevelID = l.ID and pl.ProductID = p.ID and pl.ProductID = @ProductID", New SqlParameter("@ProductID", newFax.Product.ID)).Tables(0)

                                For Each drow As DataRow In LevelRows.Rows
                                    Try
                                        If drow("CommissionTypeID") = 1 Then
                                            If (drow("Value") > newFax.Level.Value) Then
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = 0
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            ElseIf (drow("Value") = newFax.Level.Value) Then
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                ' Percentage commissions use this Price, so 1.80 at
                                                ' Commission 10 gives 0.18.
                                                newCommission.Commission = CDec(Math.Round(((newFax.Price * drow("Commission")) / 100), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            Else
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = CDec(Math.Round(((newFax.Price * drow("SubCommission")) / 100), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            End If
                                        Else
                                            If (drow("Value") > newFax.Level.Value) Then
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                newCommission.Commission = 0
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            ElseIf (drow("Value") = newFax.Level.Value) Then
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                ' MinsIn counts 30-second blocks, each half a minute.
                                                newCommission.Commission = CDec(Math.Round((MinsIn * (drow("Commission") / 2)), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            Else
                                                Dim newCommission As New FaxCommission
                                                newCommission.FaxID = newFax.FID
                                                newCommission.LevelID = drow("LevelID")
                                                ' For example, 4 blocks at SubCommission 0.60 give 4
                                                ' × 0.30 = 1.20.
                                                newCommission.Commission = CDec(Math.Round((MinsIn * (drow("SubCommission") / 2)), 2))
                                                dc.FaxCommissions.InsertOnSubmit(newCommission)
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Next
                            Catch ex As Exception

                            End Try
                            newFax.Revenue = newFax.Price
                        Else
                            ' Any type not listed, including the page-allowance type 8, gets no
                            ' price and no commission rows on the dialled path.
                            newFax.Price = 0
                            newFax.Revenue = newFax.Price
                        End If
                        ' Zeroing here leaves the commission rows already queued untouched. Those
                        ' rows still carry the amounts worked from the earlier Price.
                        If newFax.Status.IsBillable = False Then
                            newFax.Price = 0
                            newFax.Revenue = newFax.Price
                        End If
                        ' On the dialled path, Cost always equals the final Price.
                        newFax.Cost = newFax.Price
                    End If
                Else
                    newFax.Price = 0
                    newFax.Cost = 0
                    ' If product 21 has no row, First throws to the outer Catch, and Product keeps
                    ' the row chosen earlier.
                    newFax.Product = (From q In dc.Products Where q.ID = 21 Select q).First 'API Fax error
                    newFax.Revenue = newFax.Price 'We will assume the Revenue is the same as price
                End If
            Else
                ' Here "+27" becomes a leading 0, unlike the dialled path, where it is removed.
                ' For example, "+27 21 555 1234" becomes "0215551234".
                newFax.FromNumber = newFax.FromNumber.Replace("(", "").Replace(")", "").Replace(" ", "").Replace("+27", "0")
                newFax.Cost = 0
                newFax.Price = 0
                'user can only send faxes inside their own number bank
                ' Stratus Confersion
                If newFax.ToNumber.Length <= 7 Then
                    ' Only ToNumber values of 7 characters or fewer are converted. Longer numbers
                    ' keep their form and go straight to the product tests.
                    Try
                        Dim prefix = newFax.ToNumber.Substring(0, newFax.ToNumber.Length - 3)
                        ' A ToNumber of 7 or fewer characters is treated as a short code plus 3
                        ' final digits. Everything before the last 3 is matched against
                        ' Conversions.Code, compared as a number so leading zeros in Code do not
                        ' matter. It is then replaced by StartNumber minus its last 3 digits. For
                        ' example, with "1234567" and Code 1234 having StartNumber 215550000, the
                        ' result is "215550" & "567" = "215550567". If there is no match, or the
                        ' number is under 3 characters, ToNumber is left unchanged.
                        newFax.ToNumber = (From q In dc.Conversions Where CType(q.Code, Long).ToString = prefix Select q.StartNumber.ToString.Substring(0, q.StartNumber.ToString.Length - 3)).First & Right(newFax.ToNumber, 3)
                    Catch
                    End Try
                End If


                ' A missing user or company row makes First throw. The outer Catch then takes
                ' over, and Price and Cost stay 0.
                Dim numbank = CInt((From q In dc.UserDatas Where q.Username = newFax.Username Select q.NumberBank).First)
                ' BusinessPartner selects between the paired products below: 44 or 43 for billable
                ' 087 numbers, and 42/41 or 39/40 for number banks 3 and 4.
                Dim IsBusinessPartner As Boolean = CType((From q In dc.Companies Where q.ID = newFax.CompanyID Select q.BusinessPartner).First, Boolean)
                ' Billable087 decides whether an 087 number gets product 11 or one of the pair
                ' picked by BusinessPartner.
                Dim Is087 As Boolean = CType((From q In dc.Companies Where q.ID = newFax.CompanyID Select q.Billable087).First, Boolean)
                ' ToNumber is not passed through the Long conversion here, so leading zeros
                ' remain, and both the "086" and "86" forms are tested. The length test keeps
                ' short codes out of these branches. Every 086 number takes product 1, whatever
                ' the company flags say.
                If (newFax.ToNumber.StartsWith("086") Or newFax.ToNumber.StartsWith("86")) And newFax.ToNumber.Length > 7 Then
                    newFax.Product = (From q In dc.Products Where q.ID = 1 Select q).First
                ElseIf (newFax.ToNumber.StartsWith("087") Or newFax.ToNumber.StartsWith("87")) And newFax.ToNumber.Length > 7 And Is087 = False Then
                    newFax.Product = (From q In dc.Products Where q.ID = 11 Select q).First
                ElseIf (newFax.ToNumber.StartsWith("087") Or newFax.ToNumber.StartsWith("87")) And newFax.ToNumber.Length > 7 And Is087 = True Then
                    If IsBusinessPartner = True Then
                        newFax.Product = (From q In dc.Products Where q.ID = 44 Select q).First
                    Else
                        newFax.Product = (From q In dc.Products Where q.ID = 43 Select q).First
                    End If
                Else
                    ' Only number banks 3 and 4 pick a product here. Banks up to 2, or above 4,
                    ' leave Product as already stored on the record.
                    If (From q In dc.UserDatas Where (CType(q.NumberBank, Double) > 2) And q.Username = newFax.Username Select q).Count > 0 Then
                        ' If nothing here picks a product, the pricing below uses the Product
                        ' already stored on the record. If the record has none, the ProductTypeID
                        ' test throws into the outer Catch.
                        If IsBusinessPartner = True Then
                            ' numbank was read above as CInt of the user's NumberBank. The Count
                            ' query re-reads the same user's bank to check that it is over 2.
                            Select Case numbank
                                Case 3
                                    newFax.Product = (From q In dc.Products Where q.ID = 42 Select q).First
                                Case 4
                                    newFax.Product = (From q In dc.Products Where q.ID = 41 Select q).First
                            End Select
                        Else
                            Select Case numbank
                                Case 3
                                    newFax.Product = (From q In dc.Products Where q.ID = 39 Select q).First
                                Case 4
                                    newFax.Product = (From q In dc.Products Where q.ID = 40 Select q).First
                            End Select
                        End If
                    End If
                End If
                'Tariff- Use new billing
                If newFax.Product.ProductTypeID = 5 Then
                    ' Seconds is used raw, with no block rounding and no minimum.
                    MinsIn = CType(newFax.Seconds, Double)
                    ' Price uses Value per 30 seconds, while Revenue uses Product.Revenue per 60
                    ' seconds. For example, 120 s at Value 30 and Revenue 60 gives 1.20 for each.
                    newFax.Price = Decimal.Round(CType(newFax.Product.Value / 30 * MinsIn, Decimal) / 100, 2)
                    newFax.Revenue = Decimal.Round(CType(newFax.Product.Revenue / 60 * MinsIn, Decimal) / 100, 2)
                    ' For example, 120 s at Value 30 gives a Price of 1.20. A 10 percent level
                    ' commission is queued as 0.12, even though Price is stored as 0 afterwards.
                    Try
                        'Commissions
                        Dim LevelRows = SqlHelper.ExecuteDataset(Ccnn, CommandType.Text, "select l.ID as LevelID, l.Value, p.CommissionTypeID, pl.Commission, pl.SubCommission from ProductLevel pl, Product p, Level l where pl.LevelID = l.ID and pl.ProductID = p.ID and pl.ProductID = @ProductID", New SqlParameter("@ProductID", newFax.Product.ID)).Tables(0)
                        For Each drow As DataRow In LevelRows.Rows
                            Try
                                If drow("CommissionTypeID") = 1 Then
                                    If (drow("Value") > newFax.Level.Value) Then
                                        Dim newCommission As New FaxCommission
                                        newCommission.FaxID = newFax.FID
                                        newCommission.LevelID = drow("LevelID")
                                        newCommission.Commission = 0
                                        dc.FaxCommissions.InsertOnSubmit(newCommission)
                                    ElseIf (drow("Value") = newFax.Level.Value) Then
                                        Dim newCommission As New FaxCommission
                                        newCommission.FaxID = newFax.FID
                                        newCommission.LevelID = drow("LevelID")
                                        newCommission.Commission = CDec(Math.Round(((newFax.Price * drow("Commission")) / 100), 2))
                                        dc.FaxCommissions.InsertOnSubmit(newCommission)
                                    Else
                                        Dim newCommission As New FaxCommission
                                        newCommission.FaxID = newFax.FID
                                        newCommission.LevelID = drow("LevelID")
                                        newCommission.Commission = CDec(Math.Round(((newFax.Price * drow("SubCommission")) / 100), 2))
                                        dc.FaxCommissions.InsertOnSubmit(newCommission)
                                    End If
                                Else
                                    If (drow("Value") > newFax.Level.Value) Then
                                        Dim newCommission As New FaxCommission
                                        newCommission.FaxID = newFax.FID
                                        newCommission.LevelID = drow("LevelID")
                                        newCommission.Commission = 0
                                        dc.FaxCommissions.InsertOnSubmit(newCommission)
                                    ElseIf (drow("Value") = newFax.Level.Value) Then
                                        Dim newCommission As New FaxCommission
                                        newCommission.FaxID = newFax.FID
                                        newCommission.LevelID = drow("LevelID")
                                        ' Amount commissions prorate a per-minute rate by Seconds,
                                        ' so 120 s at 0.50 give 1.00.
                                        newCommission.Commission = CDec(Math.Round((newFax.Seconds * (drow("Commission") / 60)), 2))
                                        dc.FaxCommissions.InsertOnSubmit(newCommission)
                                    Else
                                        Dim newCommission As New FaxCommission
                                        newCommission.FaxID = newFax.FID
                                        newCommission.LevelID = drow("LevelID")
                                        newCommission.Commission = CDec(Math.Round((newFax.Seconds * (drow("SubCommission") / 60)), 2))
                                        dc.FaxCommissions.InsertOnSubmit(newCommission)
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                    Catch ex As Exception

                    End Try
                    ' Commissions above were worked from the computed Price. Zeroing Price and
                    ' Cost afterwards leaves only Revenue and the commission rows carrying money
                    ' for this product type.
                    newFax.Price = 0
                    newFax.Cost = 0
                ElseIf newFax.Product.ProductTypeID = 2 Then
                    ' This uses the stored Minutes value, not Seconds, and no minimum is applied.
                    MinsIn = CType(newFax.Minutes, Integer)

                    ' For example, Minutes 3 at Value 30 and Revenue 50 gives a Price of 30 × 2 ×
                    ' 3 / 100 = 1.80 and a Revenue of 3.00. A record with 0 Minutes prices at 0.
                    newFax.Price = Decimal.Round(CType(newFax.Product.Value * 2 * MinsIn, Decimal) / 100, 2)
                    newFax.Revenue = Decimal.Round(CType(newFax.Product.Revenue * 2 * MinsIn, Decimal) / 100, 2)
                    ' Percentage commissions use the computed Price, such as 1.80 in that example.
                    ' Amount commissions use Minutes.
                    Try
                        'Commissions
                        Dim LevelRows = SqlHelper.ExecuteDataset(Ccnn, CommandType.Text, "select l.ID as LevelID, l.Value, p.CommissionTypeID, pl.Commission, pl.SubCommission from ProductLevel pl, Product p, Level l where pl.LevelID = l.ID and pl.ProductID = p.ID and pl.ProductID = @ProductID", New SqlParameter("@ProductID", newFax.Product.ID)).Tables(0)
                        For Each drow As DataRow In LevelRows.Rows
                            Try
                                If drow("CommissionTypeID") = 1 Then
                                    If (drow("Value") > newFax.Level.Value) Then
                                        Dim newCommission As New FaxCommission
                                        newCommission.FaxID = newFax.FID
                                        newCommission.LevelID = drow("LevelID")
                                        newCommission.Commission = 0
                                        dc.FaxCommissions.InsertOnSubmit(newCommission)
                                    ElseIf (drow("Value") = newFax.Level.Value) Then
                                        Dim newCommission As New FaxCommission
                                        newCommission.FaxID = newFax.FID
                                        newCommission.LevelID = drow("LevelID")
                                        newCommission.Commission = CDec(Math.Round(((newFax.Price * drow("Commission")) / 100), 2))
                                        dc.FaxCommissions.InsertOnSubmit(newCommission)
                                    Else
                                        Dim newCommission As New FaxCommission
                                        newCommission.FaxID = newFax.FID
                                        newCommission.LevelID = drow("LevelID")
                                        newCommission.Commission = CDec(Math.Round(((newFax.Price * drow("SubCommission")) / 100), 2))
                                        dc.FaxCommissions.InsertOnSubmit(newCommission)
                                    End If
                                Else
                                    If (drow("Value") > newFax.Level.Value) Then
                                        Dim newCommission As New FaxCommission
                                        newCommission.FaxID = newFax.FID
                                        newCommission.LevelID = drow("LevelID")
                                        newCommission.Commission = 0
                                        dc.FaxCommissions.InsertOnSubmit(newCommission)
                                    ElseIf (drow("Value") = newFax.Level.Value) Then
                                        Dim newCommission As New FaxCommission
                                        newCommission.FaxID = newFax.FID
                                        newCommission.LevelID = drow("LevelID")
                                        ' Amount commissions use Minutes, so 3 minutes at 0.40
                                        ' give 1.20.
                                        newCommission.Commission = CDec(Math.Round((newFax.Minutes * drow("Commission")), 2))
                                        dc.FaxCommissions.InsertOnSubmit(newCommission)
                                    Else
                                        Dim newCommission As New FaxCommission
                                        newCommission.FaxID = newFax.FID
                                        newCommission.LevelID = drow("LevelID")
                                        newCommission.Commission = CDec(Math.Round((newFax.Minutes * drow("SubCommission")), 2))
                                        dc.FaxCommissions.InsertOnSubmit(newCommission)
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                    Catch ex As Exception

                    End Try
                    ' Commissions above used the computed Price; only Revenue keeps a value on the
                    ' record.
                    newFax.Price = 0
                    newFax.Cost = 0
                ElseIf newFax.Product.ProductTypeID = 3 Then
                    'per page
                    newFax.Price = Decimal.Round(CType(newFax.Product.Value * IIf(newFax.Coversheet, newFax.Pages + 1, newFax.Pages), Decimal) / 100, 2)
                    ' Both fields count the coversheet as one more page. Value 20 and Revenue 25
                    ' with 2 pages plus a coversheet give a Price of 0.60 and a Revenue of 0.75.
                    newFax.Revenue = Decimal.Round(CType(newFax.Product.Revenue * IIf(newFax.Coversheet, newFax.Pages + 1, newFax.Pages), Decimal) / 100, 2)
                    Try
                        'Commissions
                        Dim LevelRows = SqlHelper.ExecuteDataset(Ccnn, CommandType.Text, "select l.ID as LevelID, l.Value, p.CommissionTypeID, pl.Commission, pl.SubCommission from ProductLevel pl, Product p, Level l where pl.LevelID = l.ID and pl.ProductID = p.ID and pl.ProductID = @ProductID", New SqlParameter("@ProductID", newFax.Product.ID)).Tables(0)
                        For Each drow As DataRow In LevelRows.Rows
                            Try
                                If drow("CommissionTypeID") = 1 Then
                                    If (drow("Value") > newFax.Level.Value) Then
                                        Dim newCommission As New FaxCommission
                                        newCommission.FaxID = newFax.FID
                                        newCommission.LevelID = drow("LevelID")
                                        newCommission.Commission = 0
                                        dc.FaxCommissions.InsertOnSubmit(newCommission)
                                    ElseIf (drow("Value") = newFax.Level.Value) Then
                                        Dim newCommission As New FaxCommission
                                        newCommission.FaxID = newFax.FID
                                        newCommission.LevelID = drow("LevelID")
                                        newCommission.Commission = CDec(Math.Round(((newFax.Price * drow("Commission")) / 100), 2))
                                        dc.FaxCommissions.InsertOnSubmit(newCommission)
                                    Else
                                        Dim newCommission As New FaxCommission
                                        newCommission.FaxID = newFax.FID
                                        newCommission.LevelID = drow("LevelID")
                                        newCommission.Commission = CDec(Math.Round(((newFax.Price * drow("SubCommission")) / 100), 2))
                                        dc.FaxCommissions.InsertOnSubmit(newCommission)
                                    End If
                                Else
                                    If (drow("Value") > newFax.Level.Value) Then
                                        Dim newCommission As New FaxCommission
                                        newCommission.FaxID = newFax.FID
                                        newCommission.LevelID = drow("LevelID")
                                        newCommission.Commission = 0
                                        dc.FaxCommissions.InsertOnSubmit(newCommission)
                                    ElseIf (drow("Value") = newFax.Level.Value) Then
                                        Dim newCommission As New FaxCommission
                                        newCommission.FaxID = newFax.FID
                                        newCommission.LevelID = drow("LevelID")
                                        ' As on the dialled per-page path, the amount basis is
                                        ' Minutes, so 3 minutes at 0.40 give 1.20.
                                        newCommission.Commission = CDec(Math.Round((newFax.Minutes * drow("Commission")), 2))
                                        dc.FaxCommissions.InsertOnSubmit(newCommission)
                                    Else
                                        Dim newCommission As New FaxCommission
                                        newCommission.FaxID = newFax.FID
                                        newCommission.LevelID = drow("LevelID")
                                        newCommission.Commission = CDec(Math.Round((newFax.Minutes * drow("SubCommission")), 2))
                                        dc.FaxCommissions.InsertOnSubmit(newCommission)
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                    Catch ex As Exception
                    End Try
                    ' Unlike the seconds and minutes products, a per-page received fax keeps its
                    ' Price, and Cost is set to match it.
                    newFax.Cost = newFax.Price
                ElseIf newFax.Product.ProductTypeID = 8 Then
                    ' Counts the company's earlier received pages this month and compares them
                    ' with its free page allowance. Revenue is not assigned on this branch, so it
                    ' keeps the value already stored on the record.
                    Dim PagesThisMonth As Integer = 0
                    ' Characters 5–6 of DateSent.ToString are taken as the month, and 0–3 as the
                    ' year. This holds only where the current culture formats dates year first, as
                    ' in yyyy/MM/dd.
                    MyMonth = newFax.DateSent.ToString.Substring(5, 2)
                    MyYear = newFax.DateSent.ToString.Substring(0, 4)
                    Try
                        ' This sums the pages of the company's other received faxes from the 1st
                        ' of the month up to this fax's DateSent, with products 39 to 42. The
                        ' current fax is excluded by FID. When nothing matches, the Sum can fail,
                        ' and PagesThisMonth falls back to 0.
                        PagesThisMonth = CType((From q In dc.Faxes
                                        Where (q.CompanyID = newFax.CompanyID) And
                                        (q.DateSent >= CType(MyYear & "/" & MyMonth & "/01", DateTime) And q.DateSent <= newFax.DateSent) And
                                        q.Received = True And
                                        q.FID <> newFax.FID And
                                        (q.ProductID >= 39 And q.ProductID <= 42)
                                        Select q.Pages).Sum, Integer)
                    Catch ex As Exception
                        PagesThisMonth = 0
                    End Try
                    ' The rate comes from the product row with the record's ProductID. If there is
                    ' no such row, First throws into the outer Catch, and Price and Cost stay 0.
                    PageRate = (From q In dc.Products Where q.ID = newFax.ProductID Select q.Value).First

                    Try
                        ' If the company row has no usable MinimumPages, the allowance is 0 and
                        ' every page is charged.
                        FreePages = (From q In dc.Companies Where q.ID = newFax.CompanyID Select q.MinimumPages).First
                    Catch ex As Exception
                        FreePages = 0
                    End Try
                    'First check if we have exceeded the count
                    If FreePages > (PagesThisMonth + CType(newFax.Pages, Integer)) Then
                        'They've not yet used up all their free pages
                        'We charge them 0
                        newFax.Cost = 0
                        ' For example, FreePages 100 with 40 earlier pages and 6 now makes 46,
                        ' which is under the allowance, so this fax is free.
                        newFax.Price = 0
                    ElseIf FreePages = (PagesThisMonth + CType(newFax.Pages, Integer)) Then
                        'This BROKER Will begin charging with its next Fax
                        newFax.Cost = 0
                        ' For example, 95 earlier pages and 5 now reach exactly 100, so this fax
                        ' is still free. With 6 pages instead, the total is 101, and the next
                        ' branch charges all 6 pages, not just the one over.
                        newFax.Price = 0
                    ElseIf FreePages < (PagesThisMonth + CType(newFax.Pages, Integer)) Then
                        'If the Minimum page count is less 
                        'than their current number of pages
                        'for this month
                        'then charge for every page in this Fax
                        newFax.Cost = CType(newFax.Pages, Integer) * PageRate
                        ' PageRate is multiplied in as stored; no division by 100 is applied on this
                        ' path. With PageRate = 0.5 and 6 pages, Cost and Price are 3.00.
                        newFax.Price = CType(newFax.Pages, Integer) * PageRate
                    End If
                Else
                    ' Cost is already 0 from the start of this branch, so an unmatched product
                    ' type stores no money at all.
                    newFax.Price = 0
                    newFax.Revenue = 0
                End If
            End If
        Catch ex As Exception
            ' Any failure during rating lands here. The record keeps the fields set so far and is
            ' still marked rated below.
            Dim ErrorMessages As ErrorMessage = New ErrorMessage("5" & "-" & (CType(newFax.FID, String)) & "-" & (CType(newFax.ID, String) & "-" & newFax.ToNumber), ex.Message, Now, 0, "0")
        End Try
        ' Rated is set even when rating threw. A failed record is saved as rated, with the zeros
        ' set at the start plus whatever fields were filled before the failure.
        newFax.Rated = True
        Try
            ' A single SubmitChanges writes the fax changes and every queued FaxCommission
            ' together. LINQ to SQL runs this in one transaction. One retry is made; a second
            ' failure propagates to the caller.
            dc.SubmitChanges()
        Catch ex As Exception
            ' A failed SubmitChanges leaves its changes pending in the context. This call
            ' therefore sends the same fax update and commission rows again.
            dc.SubmitChanges()
        End Try

    End Sub
End Class
