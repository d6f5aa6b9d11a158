      SUBROUTINE GASHEAT(N, X, Y)
C     User procedure: fill in Y from X.
      INTEGER N
      REAL*8 X(N), Y(N)
      RETURN
      END
