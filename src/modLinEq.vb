''' <summary>
''' Linear equation solvers used by clsProject. All arrays are 1-based; element 0 is unused.
''' </summary>
Friend Module modLinEq

    ''' <summary>
    ''' Solves A·X = B for N unknowns by Gaussian elimination with partial pivoting. A and B are
    ''' working copies and are overwritten. Ordering returns the number of row interchanges (0 when
    ''' the natural order was kept). The progress bar is updated once per column; after a cancel
    ''' (Esc) the routine stops and the caller sees Cancelled.
    ''' </summary>
    Friend Sub LINEAR1(N As Integer, A(,) As Double, B() As Double, X() As Double, ByRef Ordering As Integer)
        Ordering = 0
        For K As Integer = 1 To N
            ' Values 1 to 99 keep WriteProgress from restarting (0) or ending (100) the bar.
            If Not WriteProgress(1 + 98 * K \ N, 100) Then Exit Sub

            'Find the pivot row
            Dim P As Integer = K
            For I As Integer = K + 1 To N
                If Math.Abs(A(I, K)) > Math.Abs(A(P, K)) Then P = I
            Next
            If P <> K Then
                For J As Integer = K To N
                    Dim T As Double = A(K, J) : A(K, J) = A(P, J) : A(P, J) = T
                Next
                Dim TB As Double = B(K) : B(K) = B(P) : B(P) = TB
                Ordering += 1
            End If

            'Eliminate below the pivot
            For I As Integer = K + 1 To N
                If A(I, K) <> 0 Then
                    Dim F As Double = A(I, K) / A(K, K)
                    For J As Integer = K + 1 To N
                        A(I, J) -= F * A(K, J)
                    Next
                    A(I, K) = 0
                    B(I) -= F * B(K)
                End If
            Next
        Next

        'Back substitution
        For I As Integer = N To 1 Step -1
            Dim S As Double = B(I)
            For J As Integer = I + 1 To N
                S -= A(I, J) * X(J)
            Next
            X(I) = S / A(I, I)
        Next
    End Sub

    ''' <summary>
    ''' Solves a tridiagonal system by the Thomas algorithm: row I reads
    ''' A(I)·X(I-1) + B(I)·X(I) + C(I)·X(I+1) = R(I). B and R are working copies and are
    ''' overwritten. ErrCode returns 0, or the row whose pivot was zero (X is then incomplete).
    ''' </summary>
    Friend Sub LINEAR3(N As Integer, A() As Double, B() As Double, C() As Double, R() As Double, X() As Double, ByRef ErrCode As Integer)
        ErrCode = 0
        For I As Integer = 1 To N
            If I > 1 Then
                Dim F As Double = A(I) / B(I - 1)
                B(I) -= F * C(I - 1)
                R(I) -= F * R(I - 1)
            End If
            If B(I) = 0 Then ErrCode = I : Exit Sub
        Next
        X(N) = R(N) / B(N)
        For I As Integer = N - 1 To 1 Step -1
            X(I) = (R(I) - C(I) * X(I + 1)) / B(I)
        Next
    End Sub

End Module
