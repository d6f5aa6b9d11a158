      SUBROUTINE GASHEATI(N, X, Y)
C     Wrapper called by the simulator.
      INTEGER N
      REAL*8 X(N), Y(N)
      CALL GASHEAT(N, X, Y)
      RETURN
      END
