/*
 * Runs seeded microgames: GameSession builds the board for its MicrogameKind from the seed,
 * forwards clicks to it and advances time in fixed 0.02 s ticks through Step. Boards report 0
 * while undecided, a positive value for a win and a negative one for a loss. GameSession turns the
 * first nonzero result, or the timer reaching zero, into a single Finish. The boards here draw
 * their layouts from System.Random(seed), so a seed reproduces its puzzle. When the catalog has an
 * authored round for the kind, clicks go to that round instead.
 */
using System;
using System.Collections.Generic;
namespace Micro;
/// <summary>
/// Column, row and rotation (0–3) of the falling piece; elapsed is total gravity time and
/// accumulated is scaled time not yet spent on row drops.
/// </summary>
public sealed class FallingBlock{public int Column=3,Rotation,Row;double accumulated,elapsed;
/// <summary>
/// Adding 4 keeps the modulus non-negative, so rotation 0 turned by -1 becomes 3. Column and
/// rotation change together only when the turned piece fits at the shifted column; otherwise
/// nothing changes.
/// </summary>
public bool Move(BlockBoard board,int dx,int rotation){int next=(Rotation+rotation+4)%4;if(!board.Fits(board.Piece(next),Column+dx,Row))return false;Column+=dx;Rotation=next;return true;}
/// <summary>
/// A soft step moves one row and leaves the gravity clock alone. Gravity waits for 1.2 s, then adds
/// only time past 1.2 s, scaled by speed, and each 0.3 s drops a row. Example: previous 1.1 plus
/// 0.2 adds 0.1; at speed 1 with 0.02 s ticks a row falls every 15 ticks. When the next row does
/// not fit, Evaluate at the landing spot gives the result.
/// </summary>
public int Step(BlockBoard board,float seconds,bool soft=false,float speed=1){if(soft){if(!board.Fits(board.Piece(Rotation),Column,Row+1))return board.Evaluate(Column,Rotation,Row);Row++;return 0;}double previous=elapsed;elapsed+=seconds;if(elapsed<=1.2)return 0;accumulated+=(elapsed-Math.Max(previous,1.2))*speed;while(accumulated>=.3){accumulated-=.3;if(!board.Fits(board.Piece(Rotation),Column,Row+1))return board.Evaluate(Column,Rotation,Row);Row++;}return 0;}
/// <summary>
/// Slides to the lowest row that fits and evaluates there immediately.
/// </summary>
public int Drop(BlockBoard board){while(board.Fits(board.Piece(Rotation),Column,Row+1))Row++;return board.Evaluate(Column,Rotation,Row);}}
/// <summary>
/// Gate 0 is forced to lane 0 or 2, so the centre starting lane is open at the first crossing. Gate
/// n is crossed at progress 0.35 + 0.13n, from 0.35 up to 0.87.
/// </summary>
public sealed class SkiBoard{public readonly int[] Blocked=new int[5];public int Lane=1,Passed;public SkiBoard(int seed){var random=new Random(seed);for(int gate=0;gate<Blocked.Length;gate++){Blocked[gate]=random.Next(3);}Blocked[0]=random.Next(2)==0?0:2;}public static float CrossingProgress(int gate)=>.35f+gate*.13f;
/// <summary>
/// Clamps to lanes 0–2, so moves past an edge are ignored.
/// </summary>
public void Move(int direction)=>Lane=Math.Max(0,Math.Min(2,Lane+direction));
/// <summary>
/// Crosses every gate the progress has reached, possibly several per call, and loses at the first
/// one blocked in the current lane; Passed still counts that gate. Returns 1 once all five are
/// passed.
/// </summary>
public int Advance(float progress){while(Passed<Blocked.Length&&progress>=CrossingProgress(Passed)){if(Lane==Blocked[Passed++])return -1;}return Passed==Blocked.Length?1:0;}}
/// <summary>
/// A 7×7 grid holding a fixed winding route, mirrored and rotated by the seed, with one interior
/// piece removed and filler elsewhere. The player wins by picking the removed piece's shape.
/// </summary>
public sealed class PipeBoard{public const int Width=7,Height=7;
/// <summary>
/// Opening bits follow Dir (1 up, 2 right, 4 down, 8 left), so these are two straights and four
/// corners; 10 is left plus right.
/// </summary>
public static readonly int[]Pieces={10,5,3,6,12,9};
/// <summary>
/// Cells and Path are indexed x + y*Width; Missing is the emptied route cell and Required its
/// shape.
/// </summary>
public readonly int[] Cells=new int[Width*Height];public readonly bool[] Path=new bool[Width*Height];public readonly int Start,End,Required,Missing;
public PipeBoard(int seed){var random=new Random(seed);
int turns=random.Next(4);bool mirror=random.Next(2)==0;
// Nineteen orthogonally adjacent cells running from column 0 to column 6 before transformation.
int[,] coordinates={{0,4},{1,4},{1,3},{1,2},{1,1},{2,1},{3,1},{4,1},{5,1},{5,2},{4,2},{3,2},{3,3},{3,4},{4,4},{4,3},{5,3},{5,4},{6,4}};
// Mirrors x, then maps (x,y) to (6-y,x) once per quarter turn; with one turn and no mirror, start
// (0,4) becomes (2,0), index 2. The ends stay on the border.
int[] path=new int[coordinates.GetLength(0)];int Transform(int x,int y){if(mirror)x=6-x;for(int rotation=0;rotation<turns;rotation++){int nextX=6-y,nextY=x;x=nextX;y=nextY;}return x+y*Width;}
// Bit for the side of from that faces to; anything not right, left or down counts as up.
int Dir(int from,int to){int dx=to%Width-from%Width,dy=to/Width-from/Width;if(dx==1)return 2;if(dx==-1)return 8;if(dy==1)return 4;return 1;}
// Border opening for an end cell: left column, right column, top row, else bottom; index 2 gives
// 1.
int External(int index){if(index%Width==0)return 8;if(index%Width==6)return 2;if(index/Width==0)return 1;return 4;}
for(int index=0;index<path.Length;index++)path[index]=Transform(coordinates[index,0],coordinates[index,1]);Start=path[0];End=path[^1];for(int index=0;index<path.Length;index++)Path[path[index]]=true;
// Each route cell opens toward its predecessor and successor, so interior cells carry exactly two
// bits.
for(int index=0;index<path.Length;index++){if(index>0)Cells[path[index]]|=Dir(path[index],path[index-1]);if(index+1<path.Length)Cells[path[index]]|=Dir(path[index],path[index+1]);}
// The ends also open to the border, so the route runs from edge to edge.
Cells[Start]|=External(Start);Cells[End]|=External(End);

// Only interior route cells shaped like Required whose openings pass FacesNearbyBoundary can be
// emptied; one of them is chosen uniformly and set to 0.
Required=Pieces[random.Next(Pieces.Length)];var internalOpenings=new List<int>();for(int index=1;index<path.Length-1;index++)if(Cells[path[index]]==Required&&!FacesNearbyBoundary(path[index],Required))internalOpenings.Add(path[index]);Missing=internalOpenings[random.Next(internalOpenings.Count)];Cells[Missing]=0;
// Filler goes in ascending index order (index = y + x*Height), so index-1 is the left neighbour
// and index-Height the upper one, and both are already filled. mismatches counts openings that
// would join a filled non-route neighbour.
for(int x=0;x<Width;x++)for(int y=0;y<Height;y++){int index=y+x*Height;if(Path[index])continue;int best=int.MaxValue;int tile=Pieces[0];int count=0;foreach(int piece in Pieces){int mismatches=0;
// Keeps the lowest count and breaks ties uniformly by taking a tying piece with probability
// 1/count; the third tie wins with chance 1/3.
if(y>0&&!Path[index-1]&&(piece&8)!=0&&(Cells[index-1]&2)!=0)mismatches++;if(x>0&&!Path[index-Height]&&(piece&1)!=0&&(Cells[index-Height]&4)!=0)mismatches++;if(mismatches<best){best=mismatches;count=0;}if(mismatches==best){count++;if(random.Next(count)==0)tile=piece;}}Cells[index]=tile;}}
/// <summary>
/// True when the piece opens toward the side whose half the cell is in: left in columns 0–2, right
/// in 4–6, up in rows 0–2, down in rows 4–6. Index 8 with piece 9 gives true.
/// </summary>
public static bool FacesNearbyBoundary(int index,int piece)=>index%Width<=2&&(piece&8)!=0||index%Width>=4&&(piece&2)!=0||index/Width<=2&&(piece&1)!=0||index/Width>=4&&(piece&4)!=0;
/// <summary>
/// index picks a palette entry in Pieces, not a grid cell; out-of-range picks return 0.
/// </summary>
public int Click(int index)=>index<0||index>=Pieces.Length?0:(Pieces[index]==Required?1:-1);}
/// <summary>
/// The player pushes a box on a 6×5 grid until it seals the cat's only open side; CatX is set in
/// the constructor.
/// </summary>
public sealed class RodentBoard{public const int Width=6,Height=5;public int X=1,Y=3,BoxX=2,BoxY=2;public readonly int CatY=2;public readonly int CatX;public readonly int[] Solution;
public readonly bool[,] Walls=new bool[Width,Height];
public RodentBoard(int seed){var random=new Random(seed);bool mirrored=random.Next(2)==0;
// Walls above, below and right of the cat at (4,2) leave only (3,2) open.
Walls[4,1]=Walls[4,3]=Walls[5,2]=true;CatX=4;
// Mirroring swaps walls column for column and moves the cat to column 1, so (2,2) becomes the open
// side.
if(mirrored){CatX=Width-1-CatX;for(int x=0;x<Width/2;x++)for(int y=0;y<Height;y++){bool swap=Walls[x,y];Walls[x,y]=Walls[Width-1-x,y];Walls[Width-1-x,y]=swap;}}
// The box goes in x 1–4 and y 1–3, so the 3×3 check stays in bounds. The loop retries until the
// player is free, off the box, and Solve finds at most 10 moves; X and Y must be set first because
// Solve starts from them.
for(int attempt=0;;attempt++){BoxX=random.Next(1,Width-1);BoxY=random.Next(1,Height-1);bool good=Free(BoxX,BoxY);for(int xx=-1;xx<=1;xx++)for(int yy=-1;yy<=1;yy++)if(Walls[BoxX+xx,BoxY+yy]||(BoxX+xx==CatX&&BoxY+yy==CatY))good=false;// Keep the target away from walls and the cat's starting cell, including
// the eight touching tiles.

if(!good)continue;X=random.Next(Width);Y=random.Next(Height);if(!Free(X,Y)||(X==BoxX&&Y==BoxY))continue;int[]? path=Solve();if(path!=null&&path.Length<=10){Solution=path;break;}}}
/// <summary>
/// Breadth-first search over player and box positions, so the first hit is a shortest solution. The
/// key packs X+6Y (0–29) plus 30 times the box cell, so each state gets its own key. States already
/// at 10 moves are not expanded. Direction codes: 0 up, 1 right, 2 down, 3 left. Walking into the
/// box pushes it when the cell beyond is free.
/// </summary>
int[]? Solve(){var queue=new Queue<(int X,int Y,int BoxX,int BoxY,int[] Moves)>();var seen=new HashSet<int>();queue.Enqueue((X,Y,BoxX,BoxY,Array.Empty<int>()));while(queue.Count>0){var state=queue.Dequeue();int key=state.X+Width*state.Y+Width*Height*(state.BoxX+Width*state.BoxY);if(!seen.Add(key)||state.Moves.Length>=10)continue;for(int direction=0;direction<4;direction++){int dx=direction==1?1:direction==3?-1:0,dy=direction==2?1:direction==0?-1:0;int x=state.X+dx,y=state.Y+dy,boxX=state.BoxX,boxY=state.BoxY;if(!Free(x,y))continue;if(x==boxX&&y==boxY){boxX+=dx;boxY+=dy;if(!Free(boxX,boxY))continue;}var moves=new int[state.Moves.Length+1];Array.Copy(state.Moves,moves,state.Moves.Length);moves[^1]=direction;if(Math.Abs(boxX-CatX)==1&&boxY==CatY)return moves;queue.Enqueue((x,y,boxX,boxY,moves));}}return null;}
/// <summary>
/// Requires the cell to be on the grid, not a wall and not the cat; the box does not count.
/// </summary>
bool Free(int x,int y)=>x>=0&&y>=0&&x<Width&&y<Height&&!Walls[x,y]&&(x!=CatX||y!=CatY);
/// <summary>
/// Uses the same direction codes as Solve, and a blocked step or push changes nothing. Wins when
/// none of the cat's four neighbours is both free and clear of the box; with the fixed walls, that
/// means the box covers the open side.
/// </summary>
public int Move(int direction){if(direction<0||direction>3)return 0;int dx=direction==1?1:direction==3?-1:0,dy=direction==2?1:direction==0?-1:0;int x=X+dx,y=Y+dy;if(!Free(x,y))return 0;if(x==BoxX&&y==BoxY){if(!Free(BoxX+dx,BoxY+dy))return 0;BoxX+=dx;BoxY+=dy;}X=x;Y=y;for(int cat=0;cat<4;cat++){int cx=CatX+(cat==1?1:cat==3?-1:0),cy=CatY+(cat==2?1:cat==0?-1:0);if(Free(cx,cy)&&(cx!=BoxX||cy!=BoxY))return 0;}return 1;}}
/// <summary>
/// On an 8×8 grid, five hidden cells hold four mines and one safe cell; clicking the safe one wins.
/// </summary>
public sealed class MineBoard{public const int Width=8,Height=8;public readonly bool[] Mines=new bool[Width*Height],Hidden=new bool[Width*Height],Flagged=new bool[Width*Height];public readonly int[] Clues=new int[Width*Height];
/// <summary>
/// safe selects the mine-free hidden cell. Transform mirrors x to 7-x, then maps (x,y) to (7-y,x)
/// per quarter turn.
/// </summary>
public MineBoard(int seed){var random=new Random(seed);int safe=random.Next(5);int turns=random.Next(4);bool mirror=random.Next(2)==0;int Transform(int x,int y){if(mirror)x=7-x;for(int rotation=0;rotation<turns;rotation++){int nextX=7-y,nextY=x;x=nextX;y=nextY;}return x+y*Width;}
for(int i=0;i<5;i++){int index=Transform(i+1,4);Hidden[index]=true;Mines[index]=i!=safe;}
// Fixed cells that become mines, each also flagged.
int[,] sure={{0,0},{2,0},{4,0},{6,0},{7,1},{7,7}};for(int i=0;i<6;i++){int index=Transform(sure[i,0],sure[i,1]);Mines[index]=Flagged[index]=true;}
// Each Clues entry counts the mines among its cell's up to eight neighbours, with bounds clamped
// to 0–7; mined cells get counts too.
for(int x=0;x<Width;x++)for(int y=0;y<Height;y++)for(int xx=Math.Max(0,x-1);xx<=Math.Min(7,x+1);xx++)for(int yy=Math.Max(0,y-1);yy<=Math.Min(7,y+1);yy++)if((xx!=x||yy!=y)&&Mines[yy+xx*Width])Clues[y+x*Width]++;}
/// <summary>
/// Revealed cells and out-of-range indices return 0.
/// </summary>
public int Click(int index){if(index<0||index>=Mines.Length||!Hidden[index])return 0;return Mines[index]?-1:1;}}
/// <summary>
/// Remaining is Duration minus 0.02 s per tick, floored at 0.
/// </summary>
public sealed class GameSession{public MicrogameKind Kind;public int GameSeed,Tick;public bool Won,GameResolved;public float ResolvedElapsed,ResultAge;public float Remaining=>Math.Max(0f,Duration-Tick*.02f);public float Duration=7,GameSpeed=1;
/// <summary>
/// -1 means nothing is selected or committed yet.
/// </summary>
public int Selected=-1,CommittedChoice=-1;
/// <summary>
/// Built for every kind; it handles clicks for kinds without a case of their own.
/// </summary>
MatchBoard board;
public readonly int[] Tiles=new int[6];
public StartMenuBoard StartMenu;public PaintBoard Paint;public PinballBoard Pinball;public ChipsBoard Chips;public GolfBoard Golf;public BlackjackBoard Blackjack;public SkiBoard Ski;public PipeBoard Pipes;public RodentBoard Rodent;public MineBoard Mines;public TombBoard Tomb;public VexBoard Vex;public BlockBoard Blocks;public FallingBlock Falling=new();
/// <summary>
/// movement is a direction bitmask set by clicks 9900–9915 and passed to the authored round on
/// every Step.
/// </summary>
public AuthoredRound CustomRound;int movement;
public GameSession(MicrogameKind kind,int seed,float duration,float speed){Kind=kind;GameSeed=seed;Duration=duration;GameSpeed=speed;CreateBoard();}
/// <summary>
/// Only the first call counts, so later outcomes or timeouts are ignored; ResolvedElapsed records
/// the play time at that moment.
/// </summary>
public void Finish(bool win){if(GameResolved)return;Won=win;GameResolved=true;ResolvedElapsed=Duration-Remaining;}
/// <summary>
/// With an authored round, codes 9900–9915 set movement to tile-9900, other clicks go to the round,
/// and the built-in boards are skipped.
/// </summary>
public void Click(int tile){if(GameResolved)return;if(CustomRound!=null){if(tile>=9900&&tile<9916){movement=tile-9900;return;}int result=CustomRound.Click(tile);if(result!=0)Finish(result>0);return;}CommittedChoice=tile;
        int outcome=0;switch(Kind){
case MicrogameKind.StartMenu:outcome=StartMenu.Click(tile);break;case MicrogameKind.Paint:outcome=Paint.Click(tile);break;case MicrogameKind.Pinball:outcome=Pinball.Flippers(tile);break;case MicrogameKind.Chips:outcome=Chips.Move(tile);break;case MicrogameKind.Golf:outcome=Golf.Click(tile);break;case MicrogameKind.Blackjack:outcome=Blackjack.Click(tile);break;
// Tetris codes: 0 left, 1 right, 2 and 3 rotate, 4 moves down one row, 5 hard drop.
case MicrogameKind.Tut:outcome=Tomb.Click(tile);Selected=Tomb.Selected;break;case MicrogameKind.TetraVex:outcome=Vex.Click(tile);break;case MicrogameKind.Tetris:switch(tile){case 0:Falling.Move(Blocks,-1,0);break;case 1:Falling.Move(Blocks,1,0);break;case 2:Falling.Move(Blocks,0,-1);break;case 3:Falling.Move(Blocks,0,1);break;case 4:outcome=Falling.Step(Blocks,.07f,true);break;case 5:outcome=Falling.Drop(Blocks);break;}break;
// Steering never decides the game; Advance in Step does.
case MicrogameKind.SkiFree:if(tile==0||tile==1)Ski.Move(tile==0?-1:1);break;
case MicrogameKind.PipeDream:outcome=Pipes.Click(tile);break;case MicrogameKind.Rodent:outcome=Rodent.Move(tile);break;case MicrogameKind.Minesweeper:outcome=Mines.Click(tile);break;
default:outcome=board.Click(tile);Selected=board.Selected;break;}
if(outcome!=0)Finish(outcome>0);}
/// <summary>
/// Tick keeps advancing after resolution.
/// </summary>
public void Step(){Tick++;
// After resolution only ResultAge and Pinball's preview move.
if(GameResolved){ResultAge+=.02f;if(Kind==MicrogameKind.Pinball)Pinball.AdvancePreview(.02f);return;}
// x is bit 2 minus bit 8 and y is bit 4 minus bit 1; movement 6 gives (1, 1).
int outcome=0;if(CustomRound!=null){outcome=CustomRound.Step(.02f,GameSpeed,Duration,((movement&2)!=0?1:0)-((movement&8)!=0?1:0),((movement&4)!=0?1:0)-((movement&1)!=0?1:0));}
if(Kind==MicrogameKind.Pinball)outcome=Pinball.Step(.02f,GameSpeed);
if(Kind==MicrogameKind.Tetris)outcome=Falling.Step(Blocks,.02f,false,GameSpeed);
if(Kind==MicrogameKind.SkiFree)outcome=Ski.Advance(DifficultyRules.SkiProgress(Duration-Remaining,Duration,GameSpeed));
// A result on the final tick takes precedence over the timeout. Running out of time wins only for
// an authored round whose mode is "survive".
if(outcome!=0){Finish(outcome>0);return;}if(Remaining<=0)Finish(CustomRound?.Game.mode=="survive");}
/// <summary>
/// An authored game for this kind becomes CustomRound, but the built-in boards are still created.
/// </summary>
void CreateBoard(){if(AuthoredCatalog.Game((byte)Kind)is{}g)CustomRound=new AuthoredRound(g);board=new MatchBoard(GameSeed);Array.Copy(board.Tiles,Tiles,Tiles.Length);switch(Kind){
// Kinds without a case here are played on the match board.
case MicrogameKind.StartMenu:StartMenu=new(GameSeed);break;case MicrogameKind.Paint:Paint=new(GameSeed);break;case MicrogameKind.Pinball:Pinball=new(GameSeed);break;case MicrogameKind.Chips:Chips=new(GameSeed);break;case MicrogameKind.Golf:Golf=new(GameSeed);break;case MicrogameKind.Blackjack:Blackjack=new(GameSeed);break;case MicrogameKind.Tetris:Blocks=new(GameSeed);break;case MicrogameKind.SkiFree:Ski=new(GameSeed);break;case MicrogameKind.PipeDream:Pipes=new(GameSeed);break;case MicrogameKind.Rodent:Rodent=new(GameSeed);break;case MicrogameKind.Minesweeper:Mines=new(GameSeed);break;case MicrogameKind.Tut:Tomb=new(GameSeed);break;case MicrogameKind.TetraVex:Vex=new(GameSeed);break;}}}
/// <summary>
/// Click ignores non-free tiles, selects the first free one and deselects on a repeat. A second,
/// different free tile wins if the values match and loses otherwise.
/// </summary>
public sealed class MatchBoard{
    public readonly int[]Tiles=new int[6];
    public int Selected{get;private set;}=-1;
    public static bool IsFree(int index)=>index==0||index==2||index==3||index==5;
/// <summary>
/// A Fisher–Yates shuffle places the pair. Tiles get (baseTile+i+1) mod 7: six distinct values,
/// none equal to baseTile. For example, baseTile 3 gives 4,5,6,0,1,2, and free slots 2 and 5 then
/// make 4,5,3,0,1,3.
/// </summary>
public MatchBoard(int seed){var random=new Random(seed);var free=new[]{0,2,3,5};for(int i=free.Length-1;i>0;i--){int r=random.Next(i+1);(free[i],free[r])=(free[r],free[i]);}int baseTile=random.Next(6);
for(int i=0;i<Tiles.Length;i++)Tiles[i]=(baseTile+i+1)%7;Tiles[free[0]]=Tiles[free[1]]=baseTile;}// Two free tiles, derived from the seed, share one value; the rest all
// differ, so there is exactly one pair.

public int Click(int index){if(!IsFree(index))return 0;if(Selected<0){Selected=index;return 0;}if(Selected==index){Selected=-1;return 0;}return Tiles[Selected]==Tiles[index]?1:-1;}
}
