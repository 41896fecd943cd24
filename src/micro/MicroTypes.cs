namespace Micro {
    /// <summary>
    /// The kinds of micro-game. The first fourteen are dealt (Microgames.Active); JezzBall and
    /// FreeCell have boards but are not dealt. Authored games take the numbers after these.
    /// </summary>
    public enum MicrogameKind : byte { Taipei, Tetris, Tut, TetraVex, SkiFree, PipeDream, Rodent, Minesweeper, Chips, Golf, Blackjack, Pinball, StartMenu, Paint, JezzBall, FreeCell }
    public enum MicroPhase : byte { None, Menu, Stage, Prompt, Playing, Success, Failure }
    /// <summary>The codes MicroView and the skill states send for actions that are not game inputs.</summary>
    public enum MicroAction { Close = -1, PreviousPage = -2001, NextPage = -2002, Open = -3000, Attack = -3001 }
}
