''' <summary>
''' Sorts lists in place by a property named at run time, read through CallByName, so any items with
''' a readable, comparable property can be ordered. SortArrayList sorts the inclusive zero-based
''' range min to max of an ArrayList, and SortCollection sorts a whole one-based Collection; the two
''' work independently.
''' </summary>
Module SortCollections

    Public Sub SortArrayList(ByVal List As ArrayList, ByVal min As Integer, ByVal max As Integer, _
        ByVal propName As String)

        Dim obj As Object
        Dim up, down, center As Integer
        ' Each round runs a forward pass and then a backward pass, and each pass narrows max or
        ' min until they meet.
        Do While (min < max)
            down = min - 1
            up = min + 1
            Do While (up <= max)
                ' When a pair is out of order, the earlier item is lifted out and the following
                ' smaller items slide one slot left until its place is found.
                If CallByName(List(up - 1), propName, CallType.Get) > _
                       CallByName(List(up), propName, CallType.Get) Then
                    obj = List(up - 1)
                    center = up
                    Do
                        List(center - 1) = List(center)
                        center = center + 1
                        ' Leaving before the Loop While test keeps List(center) from being read
                        ' past max.
                        If center > max Then
                            Exit Do
                        End If
                    Loop While CallByName(List(center), propName, CallType.Get) < _
                        CallByName(obj, propName, CallType.Get)
                    List(center - 1) = obj
                    down = center - 1
                    up = center + 1
                Else
                    up = up + 1
                End If
            Loop
            ' If the forward pass found no inversion, down is still min - 1, so max falls below
            ' min and the sort ends.
            max = down - 1
            down = max + 1
            up = max - 1
            Do While (up >= min)
                If CallByName(List(up + 1), propName, CallType.Get) < _
                CallByName(List(up), propName, CallType.Get) Then
                    obj = List(up + 1)
                    center = up
                    Do
                        List(center + 1) = List(center)
                        center = center - 1
                        If center < min Then
                            Exit Do
                        End If
                    Loop While CallByName(List(center), propName, CallType.Get) > _
                        CallByName(obj, propName, CallType.Get)
                    List(center + 1) = obj
                    down = center + 1
                    up = center - 1
                Else
                    up = up - 1
                End If
            Loop
            min = down + 1
        Loop

    End Sub


    Public Sub SortCollection(ByVal col As Collection, ByVal psSortPropertyName As String, _
        ByVal pbAscending As Boolean, Optional ByVal psKeyPropertyName As String = "")

        Dim bInsertKeys As Boolean
        Dim iLow, iHigh, i, iInsPos As Integer
        Dim oItem, vLowVal, vVal As Object, bSwap As Boolean
        Dim sKey As String

        ' A Collection drops the key of a removed item, so the key property, when given, supplies
        ' it again on reinsertion.
        bInsertKeys = (psKeyPropertyName <> "")

        ' Each round finds the extreme value from iLow to the end and moves it to iLow. With
        ' values 3, 1, 2 ascending, the first round gives 1, 3, 2 and the second gives 1, 2, 3.
        For iLow = 1 To col.Count - 1
            oItem = col.Item(iLow)
            vLowVal = CallByName(oItem, psSortPropertyName, CallType.Get)
            iInsPos = iLow
            For iHigh = iLow + 1 To col.Count
                oItem = col.Item(iHigh)
                vVal = CallByName(oItem, psSortPropertyName, CallType.Get)
                If pbAscending Then
                    ' The strict comparison keeps the earliest of equal values.
                    bSwap = (vVal < vLowVal)
                Else
                    bSwap = (vVal > vLowVal)
                End If
                If bSwap Then
                    vLowVal = vVal
                    iInsPos = iHigh
                End If
                oItem = Nothing
            Next iHigh

            If iInsPos <> iLow Then
                oItem = col.Item(iInsPos)
                col.Remove(iInsPos)
                If bInsertKeys Then
                    sKey = CallByName(oItem, psKeyPropertyName, CallType.Get)
                    col.Add(oItem, sKey, iLow)
                Else
                    col.Add(oItem, before:=iLow)
                End If
                oItem = Nothing
            End If
            oItem = Nothing
        Next iLow
    End Sub

End Module
