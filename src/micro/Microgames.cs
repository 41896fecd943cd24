/*
 * Lists the active microgames with their display text, and deals them with a seeded shuffle that
 * never repeats a game twice in a row. Three seeded boards each build a puzzle with a guaranteed
 * winning move and score clicks as 1 for a win, -1 for a loss and 0 for no result.
 */
using System;
using System.Collections.Generic;
namespace Micro {
    /// <summary>
    /// JezzBall and FreeCell have text below but are missing from this default list, so they are
    /// dealt only if something appends them.
    /// </summary>
    public static class Microgames { public static MicrogameKind[] Active = { MicrogameKind.Taipei, MicrogameKind.Tetris, MicrogameKind.Tut, MicrogameKind.TetraVex, MicrogameKind.SkiFree, MicrogameKind.PipeDream, MicrogameKind.Rodent, MicrogameKind.Minesweeper, MicrogameKind.Chips, MicrogameKind.Golf, MicrogameKind.Blackjack, MicrogameKind.Pinball, MicrogameKind.StartMenu, MicrogameKind.Paint };
        /// <summary>
        /// Appending replaces the array; a deck built earlier takes the new length when it next
        /// fills its bag.
        /// </summary>
        internal static void AddAuthored(MicrogameKind[] kinds) { var list = new List<MicrogameKind>(Active); list.AddRange(kinds); Active = list.ToArray(); }
        /// <summary>
        /// An authored catalog entry takes priority, and its "move" and "survive" modes count as
        /// movement keys; otherwise a fixed set of built-in kinds use them.
        /// </summary>
        public static bool UsesMovementKeys(MicrogameKind kind) => AuthoredCatalog.Game((byte)kind) is var same && same != null ? same.mode == "move" || same.mode == "survive"
: kind == MicrogameKind.Tetris || kind == MicrogameKind.Pinball || kind == MicrogameKind.SkiFree || kind == MicrogameKind.Rodent || kind == MicrogameKind.Chips;
        public static string Controls(MicrogameKind kind) => AuthoredCatalog.Game((byte)kind) is var same && same != null ? (same.mode == "move" || same.mode == "survive" ? "WASD" : "Cursor") : kind switch { MicrogameKind.Tetris => "A/D move · S drop · W hard drop · Q/E rotate", MicrogameKind.Pinball => "Tap A/D or Q/E flippers · Cursor flippers", MicrogameKind.Rodent => "WASD move · Q/E left/right", MicrogameKind.Chips => "WASD move · Q/E left/right", MicrogameKind.JezzBall => "Cursor cut · Right-click rotates", MicrogameKind.SkiFree => "A/D or Q/E steer · Cursor lanes", _ => "Cursor" };
        /// <summary>
        /// Because of `??`, an authored entry with a null command falls back to the built-in text.
        /// Taipei and any unlisted kind get "MATCH!".
        /// </summary>
        public static string Command(MicrogameKind kind) => AuthoredCatalog.Game((byte)kind)?.command ?? kind switch { MicrogameKind.Pinball => "BOUNCE!", MicrogameKind.StartMenu => "LAUNCH!", MicrogameKind.Paint => "BUCKET!", MicrogameKind.Chips => "ESCAPE!", MicrogameKind.JezzBall => "SPLIT!", MicrogameKind.FreeCell => "FREE!", MicrogameKind.Golf => "CHAIN!", MicrogameKind.Blackjack => "BEAT!", MicrogameKind.SkiFree => "DODGE!", MicrogameKind.PipeDream => "CONNECT!", MicrogameKind.Rodent => "TRAP!", MicrogameKind.Minesweeper => "SWEEP!", MicrogameKind.Tetris => "CLEAR!", MicrogameKind.Tut => "THIRTEEN!", MicrogameKind.TetraVex => "FIT!", _ => "MATCH!" };
        public static string Title(MicrogameKind kind) => AuthoredCatalog.Game((byte)kind)?.title ?? kind switch { MicrogameKind.Pinball => "3D Pinball: Space Cadet", MicrogameKind.StartMenu => "Windows 98", MicrogameKind.Paint => "Paint", MicrogameKind.Chips => "Chip's Challenge", MicrogameKind.JezzBall => "JezzBall", MicrogameKind.FreeCell => "FreeCell", MicrogameKind.Golf => "Golf", MicrogameKind.Blackjack => "Dr. Black Jack", MicrogameKind.SkiFree => "SkiFree", MicrogameKind.PipeDream => "Pipe Dream", MicrogameKind.Rodent => "Rodent's Revenge", MicrogameKind.Minesweeper => "Minesweeper", MicrogameKind.Tetris => "Tetris", MicrogameKind.Tut => "Tut's Tomb", MicrogameKind.TetraVex => "TetraVex", _ => "Taipei" };
    }
    public sealed class MicrogameDeck {
        /// <summary>
        /// The same seed, the same Active list and the same sequence of calls reproduce the same
        /// deals.
        /// </summary>
        readonly Random random;
        /// <summary>
        /// The bag takes the active games' count again each time it is filled.
        /// </summary>
        MicrogameKind[] bag = new MicrogameKind[Microgames.Active.Length];
        /// <summary>
        /// The number of undealt entries; draws take bag[remaining - 1] and move toward index 0.
        /// </summary>
        int remaining;
        MicrogameKind last;
        /// <summary>
        /// Until the first deal, last holds no real game, and this flag stops it from being treated
        /// as one.
        /// </summary>
        bool dealt;

        public MicrogameDeck(int seed) => random = new Random(seed);

        /// <summary>
        /// A null exclusion matches no game, so any game except the previous one may come.
        /// </summary>
        public MicrogameKind Next(MicrogameKind? excluded = null)
            => Deal(g => g == excluded);

        /// <summary>
        /// Hidden entries are game ids compared as bytes. At least two visible games are required,
        /// because a single visible game would be rejected as a repeat of itself and the deal loop
        /// would never end. For example, with 14 active games and 13 hidden, visible is 1 and this
        /// throws.
        /// </summary>
        public MicrogameKind NextHidden(IReadOnlyList<int> hidden) {
            int visible = 0;
            foreach (var game in Microgames.Active) {
                bool closed = false;
                for (int i = 0; i < hidden.Count; i++) closed |= hidden[i] == (byte)game;
                if (!closed) visible++;
            }
            if (visible < 2) throw new ArgumentException("At least two microgames must remain playable.", nameof(hidden));
            return Deal(game => {
                for (int i = 0; i < hidden.Count; i++) if (hidden[i] == (byte)game) return true;
                return false;
            });
        }

        /// <summary>
        /// A rejected draw, whether excluded or a repeat, is still used up, and the loop refills
        /// the bag when it runs out.
        /// </summary>
        MicrogameKind Deal(Predicate<MicrogameKind> excluded) {
            MicrogameKind game;
            do {
                if (remaining == 0) {
                    if (bag.Length != Microgames.Active.Length) bag = new MicrogameKind[Microgames.Active.Length];
                    for (int i = 0; i < bag.Length; i++) bag[i] = Microgames.Active[i];
                    // This is a Fisher–Yates shuffle: j ranges over 0..i inclusive, so every
                    // ordering is equally likely.
                    for (int i = bag.Length - 1; i > 0; i--) {
                        int j = random.Next(i + 1);
                        var swap = bag[i]; bag[i] = bag[j]; bag[j] = swap;
                    }
                    // The last slot is dealt first. If it matches the previous game, swapping it
                    // with slot 0 moves that game to the end of the new bag.
                    if (dealt && bag[bag.Length - 1] == last) {
                        var swap = bag[bag.Length - 1]; bag[bag.Length - 1] = bag[0]; bag[0] = swap;
                    }
                    remaining = bag.Length;
                }
                game = bag[--remaining];
            } while (excluded(game) || dealt && game == last);
            dealt = true; last = game; return game;
        }
    }
    public sealed class TombBoard { public readonly int[] Cards = new int[6]; public int Selected { get; private set; } = -1;
        /// <summary>
        /// Cards 0–2 are random from 1 to 12 and cannot be clicked. Cards 3–5 are a pair summing to
        /// 13 plus a decoy equal to neither, so exactly one pair wins. For example, first 5, second
        /// 8, decoy 2; the decoy can reach 13 with neither. Only indices 3–5 are then shuffled.
        /// </summary>
        public TombBoard(int seed) { var r = new Random(seed); for (int i = 0; i < 3; i++) Cards[i] = r.Next(1, 13); int first = r.Next(1, 13); int second = 13 - first; int decoy; do decoy = r.Next(1, 13); while (decoy == first || decoy == second); Cards[3] = first; Cards[4] = second; Cards[5] = decoy; for (int i = 5; i > 3; i--) { int j = r.Next(3, i + 1); int swap = Cards[i]; Cards[i] = Cards[j]; Cards[j] = swap; } }
        /// <summary>
        /// The first click selects a card and clicking it again deselects it. A second, different
        /// card is scored, and the selection stays set after scoring.
        /// </summary>
        public int Click(int index) { if (index < 3 || index >= Cards.Length) return 0; if (Selected < 0) { Selected = index; return 0; } if (Selected == index) { Selected = -1; return 0; } return Cards[Selected] + Cards[index] == 13 ? 1 : -1; }
    }
    /// <summary>
    /// Edges are numbered 0 top, 1 right, 2 bottom, 3 left, with values from 1 to 4 (Next's upper
    /// bound is excluded).
    /// </summary>
    public sealed class VexBoard { public readonly int Missing; public readonly int[][] Fixed = new int[9][]; public readonly int[][] Choices = { new int[4], new int[4], new int[4] };
        /// <summary>
        /// Each tile copies its left neighbour's right edge and its upper neighbour's bottom edge,
        /// so the grid is consistent. Every choice starts as the missing tile. The two non-target
        /// choices each bump one edge that touches a neighbour, cycling 4→1, so they no longer fit.
        /// Every cell has at least one neighbour, so constrained is never empty. For example,
        /// Missing 0 gives sides {1, 2}.
        /// </summary>
        public VexBoard(int seed) { var r = new Random(seed); Missing = r.Next(9); for (int i = 0; i < 9; i++) { Fixed[i] = new int[4]; for (int j = 0; j < 4; j++) Fixed[i][j] = r.Next(1, 5); if (i % 3 > 0) Fixed[i][3] = Fixed[i - 1][1]; if (i >= 3) Fixed[i][0] = Fixed[i - 3][2]; } int target = r.Next(3); var constrained = new List<int>(); if (Missing >= 3) constrained.Add(0); if (Missing % 3 < 2) constrained.Add(1); if (Missing < 6) constrained.Add(2); if (Missing % 3 > 0) constrained.Add(3); for (int i = 0; i < 3; i++) { Array.Copy(Fixed[Missing], Choices[i], 4); if (i != target) { int side = constrained[(i + r.Next(constrained.Count)) % constrained.Count]; Choices[i][side] = Choices[i][side] % 4 + 1; } } }
        /// <summary>
        /// Only edges with a neighbour are checked. A corner such as 0 checks right and bottom, and
        /// the centre, 4, checks all four.
        /// </summary>
        public bool Fits(int[] tile) => (Missing < 3 || tile[0] == Fixed[Missing - 3][2]) && (Missing % 3 == 2 || tile[1] == Fixed[Missing + 1][3]) && (Missing >= 6 || tile[2] == Fixed[Missing + 3][0]) && (Missing % 3 == 0 || tile[3] == Fixed[Missing - 1][1]);
        public int Click(int index) => index < 0 || index >= 3 ? 0 : Fits(Choices[index]) ? 1 : -1;
    }
    public readonly struct BlockCell{public readonly int X,Y;public BlockCell(int x,int y){X=x;Y=y;}}
    /// <summary>
    /// Rows grow downward, so row Height-1 is the floor.
    /// </summary>
    public sealed class BlockBoard{public const int Width=10,Height=20;public readonly bool[,] Filled=new bool[Width,Height];public readonly int Shape,SolutionColumn,SolutionRotation;
        static readonly BlockCell[][] Shapes={new BlockCell[]{new BlockCell(0,0),new BlockCell(1,0),new BlockCell(2,0),new BlockCell(3,0)},new BlockCell[]{new BlockCell(0,0),new BlockCell(1,0),new BlockCell(0,1),new BlockCell(1,1)},new BlockCell[]{new BlockCell(0,0),new BlockCell(1,0),new BlockCell(2,0),new BlockCell(1,1)},new BlockCell[]{new BlockCell(0,0),new BlockCell(0,1),new BlockCell(0,2),new BlockCell(1,2)},new BlockCell[]{new BlockCell(1,0),new BlockCell(1,1),new BlockCell(0,2),new BlockCell(1,2)},new BlockCell[]{new BlockCell(1,0),new BlockCell(2,0),new BlockCell(0,1),new BlockCell(1,1)},new BlockCell[]{new BlockCell(0,0),new BlockCell(1,0),new BlockCell(1,1),new BlockCell(2,1)}};
        public BlockBoard(int seed){var random=new Random(seed);Shape=random.Next(Shapes.Length);SolutionRotation=random.Next(4);var piece=Piece(SolutionRotation);int width=0,height=0;
        foreach(var c in piece){width=Math.Max(width,c.X+1);height=Math.Max(height,c.Y+1);} SolutionColumn=random.Next(Width-width+1);
        for(int x=0;x<Width;x++)for(int y=Height-height;y<Height;y++) Filled[x,y]=true;
        // The bottom rows, as many as the piece is tall, start full. Each piece cell then clears
        // its column from the top of that band down to the cell, which leaves a well the solution
        // piece drops into. For example, the L shape at rotation 0 and column 0 clears columns 0
        // and 1 in rows 17–19. It lands at row 17 and fills row 19.
        foreach(var c in piece) for(int y=Height-height;y<=Height-height+c.Y;y++) Filled[SolutionColumn+c.X,y]=false;}
        /// <summary>
        /// A negative index would make the modulo negative.
        /// </summary>
        public static BlockCell[] Preview(int shape)=>(BlockCell[])Shapes[shape%Shapes.Length].Clone();
        /// <summary>
        /// Each quarter turn maps (x, y) to (maxY - y, x), which keeps coordinates non-negative.
        /// The clone leaves Shapes unchanged. For example, the flat I, (0..3, 0) with maxY 0,
        /// becomes (0, 0..3).
        /// </summary>
        public BlockCell[] Piece(int rotation){var piece=(BlockCell[])Shapes[Shape].Clone();for(int i=0;i<(rotation&3);i++){int max=0;foreach(var c in piece)max=Math.Max(max,c.Y);for(int j=0;j<piece.Length;j++)piece[j]=new BlockCell(max-piece[j].Y,piece[j].X);}return piece;}
        /// <summary>
        /// Cells above the grid (y &lt; 0) fit if their column is in range, so a piece can start
        /// above the board.
        /// </summary>
        public bool Fits(BlockCell[] piece,int column,int row){foreach(var c in piece){int x=column+c.X,y=row+c.Y;if(x<0||x>=Width||y>=Height||y>=0&&Filled[x,y])return false;}return true;}
        /// <summary>
        /// Row -4 puts even a four-tall piece fully above the grid. -5 means the column is out of
        /// range. A negative landing row means the piece cannot enter the grid, and Evaluate
        /// rejects it.
        /// </summary>
        public int Landing(int column,int rotation){var piece=Piece(rotation);int row=-4;if(!Fits(piece,column,row))return-5;while(Fits(piece,column,row+1))row++;return row;}
        /// <summary>
        /// code = rotation × 10 + column, so codes 0–39 cover four rotations. For example, 23 gives
        /// rotation 2, column 3. An out-of-range code scores 0.
        /// </summary>
        public int Drop(int code){if(code<0||code>=40)return 0;int rotation=code/Width,column=code%Width,landing=Landing(column,rotation);return Evaluate(column,rotation,landing);}
        /// <summary>
        /// The piece is placed on a copy, so Filled never changes. Any full row wins.
        /// </summary>
        public int Evaluate(int column,int rotation,int row){if(row<0||!Fits(Piece(rotation),column,row))return-1;var after=(bool[,])Filled.Clone();foreach(var c in Piece(rotation))after[column+c.X,row+c.Y]=true;for(int y=0;y<Height;y++){bool full=true;for(int x=0;x<Width;x++)full&=after[x,y];if(full)return 1;}return-1;}
    }
}
