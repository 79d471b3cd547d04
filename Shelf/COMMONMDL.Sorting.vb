Partial Module COMMONMDL

''' <summary>
''' Comb sort over an index array; Target is only read. On return arrayIndex(k) holds the position
''' in Target of the k-th smallest value. The result is always True; any error is rethrown.
''' </summary>
Public Function comSortAsc(ByRef Target() As String, ByRef arrayIndex() As Long) As Boolean
  Dim iStart, iEnd, i, lGap As Long
  Dim bSwap As Boolean
  Dim lTemp As Long
  
  Try
    iStart = 0
    iEnd = 0
    i = 0
    lGap = 0
    lTemp = 0
    
    'so what is our start index
    iStart = LBound(Target)
    
    'what is the end index
    iEnd = UBound(Target)
    
    'redim our index array
    ReDim arrayIndex(iEnd)
    
    'first of all initialise our array
    For i = iStart To iEnd
      arrayIndex(i) = i
    Next
    
    'try and calculate our gap parameter
    lGap = iEnd - iStart
    
    'set our swap boolson to TRUE so our loop
    'runs
    bSwap = True
    
    'so while our gap is greater than 1
    'or we have swapped anything
    While (lGap > 1) Or bSwap
      
      'divide lgap by our shrink factor
      lGap = Int(lGap / 1.3)
      
        ' Gaps 9 and 10 become 11. For 100 values the gap starts at 99 and runs 76, 58, 44, 33,
        ' 25, 19, 14, 11, 8, 6, 4, 3, 2, 1.
        If lGap = 9 Or lGap = 10 Then
      
            'make sure our gap is not 9 or 10
            lGap = 11
        ElseIf lGap < 1 Then
      
            'make sure we never go below our min
            lGap = 1
        End If
        
        'set our swap variable to false
        bSwap = False
        
        ' The outer loop ends only after a pass at gap 1 makes no swap. With zero or one value the
        ' gap is clamped to 1, this loop never runs, and the sort ends at once.
        For i = iStart To (iEnd - lGap)
        
          If Target(arrayIndex(i)) > Target(arrayIndex(i + lGap)) Then
            
            'we need to swap them so swap them
            lTemp = arrayIndex(i)
            arrayIndex(i) = arrayIndex(i + lGap)
            arrayIndex(i + lGap) = lTemp
            'set swap to true if we are not already
            bSwap = True

            
          ElseIf (Target(arrayIndex(i)) = Target(arrayIndex(i + lGap))) Then
    
            ' Equal values are ordered by original position. Comb sort alone would not keep that
            ' order.
            If (arrayIndex(i) > arrayIndex(i + lGap)) Then
              'we need to swap them so swap them
              lTemp = arrayIndex(i)
              arrayIndex(i) = arrayIndex(i + lGap)
              arrayIndex(i + lGap) = lTemp
              'set swap to true if we are not already
              bSwap = True
            End If
            
          End If
        
        Next
      
    End While
    
    'if we have got this far then return success
    comSortAsc = True
    
  Catch ex As Exception
    Throw
  End Try
End Function

''' <summary>
''' Same as comSortAsc but largest first. Equal values still keep their original order.
''' </summary>
Public Function comSortDesc(ByVal Target() As Long, ByRef arrayIndex() As Long) As Boolean

  Dim iStart, iEnd, i, lGap As Long
  Dim bSwap As Boolean
  Dim lTemp As Long
  
  Try
    iStart = 0
    iEnd = 0
    i = 0
    lGap = 0
    lTemp = 0
    
    'so what is our start index
    iStart = LBound(Target)
    
    'what is the end index
    iEnd = UBound(Target)
    
    'redim our index array
    ReDim arrayIndex(iEnd)
    
    'first of all initialise our array
    For i = iStart To iEnd
      arrayIndex(i) = i
    Next
    
    'try and calculate our gap parameter
    lGap = iEnd - iStart
    
    'set our swap boolson to TRUE so our loop
    'runs
    bSwap = True
    
    'so while our gap is greater than 1
    'or we have swapped anything
    While (lGap > 1) Or bSwap
      
      'divide lgap by our shrink factor
      lGap = Int(lGap / 1.3)
      
        If lGap = 9 Or lGap = 10 Then
      
            'make sure our gap is not 9 or 10
            lGap = 11
        ElseIf lGap < 1 Then
      
            'make sure we never go below our min
            lGap = 1
        End If
        
        'set our swap variable to false
        bSwap = False
        
        For i = iStart To (iEnd - lGap)
          
          ' This comparison is the only difference from comSortAsc.
          If Target(arrayIndex(i)) < Target(arrayIndex(i + lGap)) Then
            
            'we need to swap them so swap them
            lTemp = arrayIndex(i)
            arrayIndex(i) = arrayIndex(i + lGap)
            arrayIndex(i + lGap) = lTemp
            'set swap to true if we are not already
            bSwap = True
            
          ElseIf (Target(arrayIndex(i)) = Target(arrayIndex(i + lGap))) Then
    
            If (arrayIndex(i) > arrayIndex(i + lGap)) Then
              'we need to swap them so swap them
              lTemp = arrayIndex(i)
              arrayIndex(i) = arrayIndex(i + lGap)
              arrayIndex(i + lGap) = lTemp
              'set swap to true if we are not already
              bSwap = True
            End If
            
          End If
        
        Next
      
    End While
    
    
    'if we have got this far then return success
    comSortDesc = True
    
  Catch ex As Exception
    Throw
  End Try


End Function

End Module
