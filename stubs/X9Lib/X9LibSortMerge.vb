' Part of the X9Lib stand-in (see X9Lib.vb): sorting, splitting and merging.

Partial Public Class X9Lib

#Region "Sort"
    ''' <summary>MICR keys compare right-aligned, so digit keys of different lengths sort as numbers.</summary>
    Private Shared ReadOnly MicrOrder As IComparer(Of String) = Comparer(Of String).Create(
        Function(x, y) String.CompareOrdinal(x.PadLeft(y.Length, "0"c), y.PadLeft(x.Length, "0"c)))

    ''' <summary>A stable sort of each bundle's items on the keys; a direction of -1 is low-high,
    ''' 1 high-low and 0 leaves the key out.</summary>
    Private Sub SortItems(ByVal f As X9File, ByVal keys As Func(Of X9Item, String)(), ByVal directions As Integer())
        For Each b As X9Bundle In f.CashLetters.SelectMany(Function(c) c.Bundles)
            Dim sorted As IOrderedEnumerable(Of X9Item) = b.Items.OrderBy(Function(it) 0)
            For k As Integer = 0 To keys.Length - 1
                Dim key As Func(Of X9Item, String) = keys(k)
                If directions(k) < 0 Then sorted = sorted.ThenBy(key, MicrOrder)
                If directions(k) > 0 Then sorted = sorted.ThenByDescending(key, MicrOrder)
            Next
            b.Items = sorted.ToList()
        Next
    End Sub

    Private Function SortBy(ByVal file As String, ByVal keys As Func(Of X9Item, String)(), ByVal directions As Integer()) As X9Result
        Dim f As X9File = Nothing
        Dim r As X9Result = Load(file, f)
        If r <> X9Result.Success Then Return r
        SortItems(f, keys, directions)
        Return Save(f, file)
    End Function

    Public Function Sort(ByVal file As String, ByVal fileSetIndex As Integer) As X9Result
        Return Done(SortBy(file, New Func(Of X9Item, String)() {AddressOf RouteKey, AddressOf Account, AddressOf Serial}, {-1, -1, -1}), file, "Sorted by routing, account and serial.")
    End Function

    Public Function SortBofd(ByVal file As String, ByVal fileSetIndex As Integer, ByVal aux As String) As X9Result
        Return Done(SortBy(file, New Func(Of X9Item, String)() {AddressOf BofdKey}, {-1}), file, "Sorted by BOFD routing.")
    End Function

    Public Function SortMicrFields(ByVal file As String, ByVal route As X9SortOrder, ByVal account As X9SortOrder, ByVal check As X9SortOrder,
                                   ByVal amount As X9SortOrder, ByVal serial As X9SortOrder, ByVal inputData As String) As X9Result
        Return Done(SortBy(file, New Func(Of X9Item, String)() {AddressOf RouteKey, AddressOf X9Format.Account, AddressOf X9Format.Serial, AddressOf X9Format.Amount, AddressOf X9Format.Serial},
                           New Integer() {route, account, check, amount, serial}), file, "Sorted by MICR fields.")
    End Function

    Private Shared Function RouteKey(ByVal it As X9Item) As String
        Return Routing(it)
    End Function

    Private Shared Function BofdKey(ByVal it As X9Item) As String
        Dim r26 As X9Record = it.Records.Find(Function(x) x.Type = "26")
        Return If(r26 Is Nothing, "", GetValue(r26, 3))
    End Function

    Public Function CutterSort(ByVal file As String, ByVal nUp As Integer) As X9Result
        Dim f As X9File = Nothing
        Dim r As X9Result = Load(file, f)
        If r = X9Result.Success AndAlso nUp < 1 Then r = Fail(X9Result.InvalidParameters, "nUp must be 1 or more.")
        If r = X9Result.Success Then
            For Each b As X9Bundle In f.CashLetters.SelectMany(Function(c) c.Bundles)
                Dim rows As Integer = CInt(Math.Ceiling(b.Items.Count / nUp))
                Dim dealt As New List(Of X9Item)
                For k As Integer = 0 To rows - 1
                    For stack As Integer = 0 To nUp - 1
                        If stack * rows + k < b.Items.Count Then dealt.Add(b.Items(stack * rows + k))
                    Next
                Next
                b.Items = dealt
            Next
            r = Save(f, file)
        End If
        Return Done(r, file, String.Format("Dealt into {0} stacks.", nUp))
    End Function

    Public Function SortDetectDups(ByVal file As String, ByVal noAmount As Boolean, ByVal startItem As Integer, ByRef count As Integer) As X9Result
        Dim f As X9File = Nothing
        Dim r As X9Result = Load(file, f)
        count = 0
        If r = X9Result.Success Then
            Dim key As Func(Of X9Item, String) = Function(it) ItemKey(it, Not noAmount)
            SortItems(f, {key}, {-1})
            r = Save(f, file)
            Dim items As List(Of X9Position) = AllItems(f)
            For n As Integer = 1 To items.Count - 1
                If n + 1 >= startItem AndAlso key(items(n).Item) = key(items(n - 1).Item) Then count += 1
            Next
            If r = X9Result.Success AndAlso count > 0 Then r = X9Result.ERROR_SORT_SOME_DUPS_NO_AMOUNT
        End If
        Return Done(r, file, String.Format("Sorted; {0} duplicates found.", count))
    End Function
#End Region

#Region "Split and merge"
    Public Function Split(ByVal file As String) As X9Result
        Return Done(SplitBy(file, False), file, "Split by bundle.")
    End Function

    Public Function SplitCashLetter(ByVal file As String) As X9Result
        Return Done(SplitBy(file, True), file, "Split by cash letter.")
    End Function

    ''' <summary>One file a bundle (name_cl_b) or a cash letter (name_cl) in the working folder.</summary>
    Private Function SplitBy(ByVal file As String, ByVal byCashLetter As Boolean) As X9Result
        Dim f As X9File = Nothing
        Dim r As X9Result = Load(file, f)
        Dim name As String = Path.Combine(If(WorkingDirectory, ""), Path.GetFileNameWithoutExtension(file))
        For c As Integer = 0 To If(r = X9Result.Success, f.CashLetters.Count - 1, -1)
            Dim cl As X9CashLetter = f.CashLetters(c)
            For b As Integer = 0 To If(byCashLetter, 0, cl.Bundles.Count - 1)
                Dim part As X9Bundle = If(byCashLetter, Nothing, cl.Bundles(b))
                Dim suffix As String = If(byCashLetter, "_" & (c + 1), String.Format("_{0}_{1}", c + 1, b + 1))
                r = SaveTo(Selection(f, Function(it) If(part Is Nothing, cl.Bundles.Exists(Function(x) x.Items.Contains(it)), part.Items.Contains(it))),
                           name & suffix & Path.GetExtension(file))
                If r <> X9Result.Success Then Return r
            Next
        Next
        Return r
    End Function

    Public Function Merge(ByVal fileList As String) As X9Result
        Return Done(MergeList(fileList, 0, 0, False), fileList, "Files merged.")
    End Function

    Public Function MergeFiles(ByVal fileList As String, ByVal encoding As X9CharType, ByVal byteOrder As X9ByteOrder, ByVal convertImages As Boolean, ByVal nonABAtoCredit As Boolean) As X9Result
        Return Done(MergeList(fileList, encoding, byteOrder, nonABAtoCredit), fileList, "Files merged.")
    End Function

    ''' <summary>The first file's header, then the cash letters of each listed file in turn.</summary>
    Private Function MergeList(ByVal fileList As String, ByVal encoding As Integer, ByVal byteOrder As Integer, ByVal nonABAtoCredit As Boolean) As X9Result
        Dim files As List(Of String) = Nothing
        If ReadLines(fileList, files) <> X9Result.Success OrElse files.Count = 0 Then Return Fail(X9Result.FileNotFound, "The file list " & fileList & " was not found or is empty.")
        Dim merged As X9File = Nothing
        For Each name As String In files
            Dim f As X9File = Nothing
            Dim r As X9Result = Load(name, f)
            If r <> X9Result.Success Then Return r
            If merged Is Nothing Then merged = f Else merged.CashLetters.AddRange(f.CashLetters)
        Next
        Return Rewrite(merged, fileList, encoding, byteOrder, nonABAtoCredit, Path.GetExtension(files(0)))
    End Function

    ''' <summary>Credits for non-ABA items where asked, then the output in the chosen encoding and order.</summary>
    Private Function Rewrite(ByVal f As X9File, ByVal file As String, ByVal encoding As Integer, ByVal byteOrder As Integer, ByVal nonABAtoCredit As Boolean,
                             Optional ByVal extension As String = Nothing) As X9Result
        If nonABAtoCredit Then ToCredits(f)
        Return Save(f, file, extension, encoding, byteOrder)
    End Function

    Public Function MergeBundles(ByVal file As String, ByVal encoding As X9CharType, ByVal byteOrder As X9ByteOrder, ByVal tiffByteOrder As X9ByteOrder,
                                 ByVal convertImages As Boolean, ByVal nonABAtoCredit As Boolean) As X9Result
        Dim f As X9File = Nothing
        Dim r As X9Result = Load(file, f)
        If r = X9Result.Success Then
            For Each cl As X9CashLetter In f.CashLetters.Where(Function(c) c.Bundles.Count > 1)
                cl.Bundles(0).Items = cl.Bundles.SelectMany(Function(b) b.Items).ToList()
                cl.Bundles.RemoveRange(1, cl.Bundles.Count - 1)
            Next
            r = Rewrite(f, file, encoding, byteOrder, nonABAtoCredit)
        End If
        Return Done(r, file, "Bundles merged.")
    End Function

    Public Function MergeCashLetters(ByVal file As String, ByVal encoding As X9CharType, ByVal byteOrder As X9ByteOrder, ByVal tiffByteOrder As X9ByteOrder,
                                     ByVal convertImages As Boolean, ByVal nonABAtoCredit As Boolean) As X9Result
        Dim f As X9File = Nothing
        Dim r As X9Result = Load(file, f)
        If r = X9Result.Success Then
            If f.CashLetters.Count > 1 Then
                f.CashLetters(0).Bundles = f.CashLetters.SelectMany(Function(c) c.Bundles).ToList()
                f.CashLetters.RemoveRange(1, f.CashLetters.Count - 1)
            End If
            r = Rewrite(f, file, encoding, byteOrder, nonABAtoCredit)
        End If
        Return Done(r, file, "Cash letters merged.")
    End Function

    Public Function LimitBundles(ByVal file As String, ByVal encoding As X9CharType, ByVal byteOrder As X9ByteOrder, ByVal tiffByteOrder As X9ByteOrder,
                                 ByVal convertImages As Boolean, ByVal nonABAtoCredit As Boolean) As X9Result
        Dim f As X9File = Nothing
        Dim r As X9Result = Load(file, f)
        If r = X9Result.Success AndAlso MaxBundleItems < 1 Then r = Fail(X9Result.InvalidParameters, "MaxBundleItems must be 1 or more.")
        If r = X9Result.Success Then
            For Each cl As X9CashLetter In f.CashLetters
                Dim limited As New List(Of X9Bundle)
                For Each b As X9Bundle In cl.Bundles
                    limited.Add(b)
                    Do While b.Items.Count > MaxBundleItems
                        Dim rest As List(Of X9Item) = b.Items.Skip(MaxBundleItems).ToList()
                        b.Items.RemoveRange(MaxBundleItems, rest.Count)
                        b = CopyBundle(b, {})
                        b.Items = rest
                        limited.Add(b)
                    Loop
                Next
                cl.Bundles = limited
                For n As Integer = 0 To limited.Count - 1
                    SetValue(limited(n).Header(0), 8, (n + 1).ToString("0000"))
                Next
            Next
            r = Rewrite(f, file, encoding, byteOrder, nonABAtoCredit)
        End If
        Return Done(r, file, String.Format("Bundles limited to {0} items.", MaxBundleItems))
    End Function
#End Region

End Class
