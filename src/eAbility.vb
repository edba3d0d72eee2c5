''' <summary>
''' Indexes each player's ability values, counting from zero in declaration order.
''' </summary>
Public Enum eAbility
    STRENGTH
    RESISTANCE
    JUMPING
    SPEED
    CREATIVITY
    MENTALITY
    HEADING
    TACKLING
    DRIBBLING
    FINISHING
    PASSING
    TECHNIQUE
    SET_PIECES
    MARKING
    POSITIONING 'Senso tático
End Enum
