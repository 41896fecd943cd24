/*
 * Draws an on-screen overlay for the local player's Micro controller and turns clicks and key
 * presses into integer codes sent through MicroNetwork.Send. Tick runs the per-frame bookkeeping.
 * It picks the first local player whose body has a busy, living controller that is not browsing
 * Ethranet. It swaps the desktop input scope and stage preview camera when that controller
 * changes, and polls held or pressed keys for the current microgame. Draw renders the menu, stage
 * browser, prompt, playing or result screen in a 960x540 virtual canvas scaled into the scene
 * camera's viewport. Each microgame renderer hit-tests through Clicked, which reads the shared
 * acceptUiInput gate. Install adds the GUI and feedback components and the pause-screen hook, and
 * Dispose removes them.
 */
using System;
using EthranetExplorer;
using RoR2;
using RoR2.UI;
using R2API;
using UnityEngine;

namespace Micro
{
    internal static class MicroView
    {
        /// <summary>
        /// Parses an authored HTML-style colour string such as "#FF8000" with Unity's ColorUtility
        /// and returns the parsed value; the success flag is discarded.
        /// </summary>
        private static Color AuthorColor(string hex)
        {
            Color color;
            ColorUtility.TryParseHtmlString(hex, out color);
            return color;
        }
        /// <summary>
        /// Text and link elements get no background and take the element colour for their text.
        /// Every other kind is filled with the element colour and labelled in white. An image is
        /// scaled to fit over the fill. The font size follows the surface scale: font 20 at scale
        /// 0.8375 gives 16.75, rounded to 17.
        /// </summary>
        private static void AuthorElementDraw(Rect rect, AuthorElement element, float scale)
        {
            bool textLike=element.kind=="text"||element.kind=="link";
            if(!textLike) Fill(rect,AuthorColor(element.color));
            if(element.image.Length>0)
            {
                // A missing texture converts to false under Unity's object bool, so the image is
                // skipped and the fill and label still draw.
                Texture2D image=AuthoredContent.Texture(element.image);
                if(image) GUI.DrawTexture(rect,image,ScaleMode.ScaleToFit);
            }
            // A fresh copy of the shared text style is made so the per-element size, alignment and
            // colour never leak into other labels; this needs Setup to have run so text is not
            // null.
            GUIStyle authored=new GUIStyle(text);
            authored.fontSize=Mathf.RoundToInt(element.font*scale);
            authored.alignment=TextAnchor.MiddleCenter;
            authored.wordWrap=true;
            authored.normal.textColor=textLike?AuthorColor(element.color):Color.white;
            if(element.label.Length>0) Label(rect,element.label,authored);
            // Links get a 1-pixel underline placed 2 pixels above the element's bottom edge, drawn
            // in the same colour as the text.
            if(element.kind=="link") Fill(new Rect(rect.x,rect.yMax-2f,rect.width,1f),AuthorColor(element.color));
        }
        /// <summary>
        /// Renders a custom round on a fixed surface. Each element's position comes from the round
        /// at the current elapsed time and game speed. Elements whose bit is set in Mask are drawn
        /// faded. Clicks are then hit-tested from the last element to the first.
        /// </summary>
        private static void DrawAuthoredGame(GameSession actor,Vector2 pointer)
        {
            AuthoredRound authored=actor.CustomRound;
            if(authored==null)return;
            // Authored coordinates are multiplied by this factor, so the 670 by 301.5 surface
            // holds an 800 by 360 authored space (670/0.8375 = 800, 301.5/0.8375 = 360).
            const float scale=0.8375f;
            Rect surface=new Rect(145,144,670,301.5f);
            Fill(surface,AuthorColor(authored.Game.background));
            // Once resolved, time freezes at ResolvedElapsed; otherwise elapsed is Duration minus
            // Remaining, for example 5 - 3.5 = 1.5 seconds.
            float rendered=actor.GameResolved?actor.ResolvedElapsed:actor.Duration-actor.Remaining;
            for(int index=0;index<authored.Game.elements.Length;index++)
            {
                AuthorElement element=authored.Game.elements[index];
                var position=authored.Position(index,rendered,actor.GameSpeed);
                Rect r=new Rect(surface.x+position.Item1*scale,surface.y+position.Item2*scale,element.w*scale,element.h*scale);
                // Element index 3 tests bit 1L<<3 = 8 of the mask; a set bit marks the element as
                // complete and it is drawn at 35% alpha.
                bool complete=((long)authored.Mask&(1L<<index))!=0;
                Color oldColor=GUI.color;
                if(complete)GUI.color=new Color(1,1,1,.35f);
                AuthorElementDraw(r,element,scale);
                // GUI.color is put back after every element so the fade does not spill onto the
                // next one.
                GUI.color=oldColor;
            }
            // Later authored elements render on top, so their hit boxes must follow the same order.
            if(Event.current.type==EventType.MouseDown)
                for(int index=authored.Game.elements.Length-1;index>=0;index--)
                {
                    AuthorElement element=authored.Game.elements[index];
                    // Only target and hazard elements can be clicked. The first hit sends its
                    // index and returns, so one click sends at most one code. Clicked also
                    // consumes the event.
                    if(element.kind=="target"||element.kind=="hazard")
                    {
                        var position=authored.Position(index,rendered,actor.GameSpeed);
                        Rect r=new Rect(surface.x+position.Item1*scale,surface.y+position.Item2*scale,element.w*scale,element.h*scale);
                        if(Clicked(r,pointer))
                        {
                            Send(index);
                            return;
                        }
                    }
                }
        }
        /// <summary>
        /// Tints Unity's white texture with the colour, then restores GUI.color. Any tint set by
        /// the caller is replaced for this draw, not combined with it.
        /// </summary>
        private static void Fill(Rect rect,Color color)
        {
            Color oldColor=GUI.color;
            GUI.color=color;
            GUI.DrawTexture(rect,Texture2D.whiteTexture);
            GUI.color=oldColor;
        }
        /// <summary>
        /// Builds a 3D edge in three layers. The full rect in the light colour (black when inset)
        /// remains as a 2-pixel strip on the top and left. A rect shifted 2 pixels right and down,
        /// in the dark colour (white when inset), remains as a 2-pixel strip on the bottom and
        /// right. The face covers the inside, so a 100x40 rect gets a 96x36 face at +2,+2.
        /// </summary>
        private static void Bevel(Rect rect,Color face,bool inset=false)
        {
            Fill(rect,inset?Color.black:Color.white);
            Fill(new Rect(rect.x+2,rect.y+2,rect.width-2,rect.height-2),inset?Color.white:new Color(.25f,.25f,.25f));
            Fill(new Rect(rect.x+2,rect.y+2,rect.width-4,rect.height-4),face);
        }
        /// <summary>
        /// Seven block colours, indexed by shape modulo 7 in BlockSprite.
        /// </summary>
        private static readonly Color[] BlockColors=new Color[]{
            new Color(0,.85f,.85f),new Color(1,.85f,0),new Color(.7f,.15f,.8f),new Color(1,.5f,0),
            new Color(.15f,.3f,1),new Color(.2f,.85f,.2f),new Color(.95f,.15f,.15f)};
        /// <summary>
        /// Forwards the style's font size, text colour and alignment to DesktopUI.Label; a null
        /// style falls back to the shared text style.
        /// </summary>
        private static void Label(Rect rect,string value,GUIStyle style=null){DesktopUI.Label(rect,value,(style??text).fontSize,(style??text).normal.textColor,(style??text).alignment);}
        /// <summary>
        /// Draws the window chrome shared by every microgame (backdrop, bevelled frame, title bar,
        /// mock menu bar and countdown bar), then hands the game area to the matching renderer.
        /// </summary>
        private static void DrawGame(GameSession actor,Vector2 pointer)
        {
            Fill(new Rect(0,0,960,540),new Color(0,.12f,.12f,.85f));
            Bevel(new Rect(130,78,700,420),Gray);
            Fill(new Rect(136,84,688,24),Navy);
            Label(new Rect(155,84,640,24),Microgames.Title(actor.Kind));
            Fill(new Rect(136,108,688,22),Gray);
            GUIStyle menuText=new GUIStyle(text){alignment=TextAnchor.MiddleLeft,fontSize=14};
            menuText.normal.textColor=Color.black;
            Label(new Rect(149,108,650,22),"Game     Options     Help",menuText);
            // Remaining time as a fraction of duration, clamped to 0..1. With 1 of 5 seconds left
            // it is 0.2, so the bar is 656*0.2 = 131.2 pixels wide and turns red because it is
            // below 0.25.
            float left=Mathf.Clamp01(actor.Remaining/actor.Duration);
            Bevel(new Rect(150,480,660,8),Color.black,true);
            Fill(new Rect(152,482,656*left,4),left<.25f?new Color(1,.3f,.2f):new Color(.3f,1,.65f));
            // Once the game is resolved, clicks are switched off for the renderer but it keeps
            // drawing the final state; the previous gate is restored afterwards.
            bool previousInput=acceptUiInput;
            acceptUiInput&=!actor.GameResolved;
            if(actor.CustomRound!=null)DrawAuthoredGame(actor,pointer);
            else switch(actor.Kind)
            {
                case MicrogameKind.Pinball:DrawPinball(actor,pointer);break;
                case MicrogameKind.StartMenu:DrawStartMenu(actor,pointer);break;
                case MicrogameKind.Paint:DrawPaint(actor,pointer);break;
                case MicrogameKind.Golf:DrawGolf(actor,pointer);break;
                case MicrogameKind.Blackjack:DrawBlackjack(actor,pointer);break;
                case MicrogameKind.Tut:DrawTomb(actor,pointer);break;
                case MicrogameKind.TetraVex:DrawVex(actor,pointer);break;
                case MicrogameKind.Tetris:DrawBlocks(actor,pointer);break;
                case MicrogameKind.SkiFree:DrawSki(actor,pointer);break;
                case MicrogameKind.PipeDream:DrawPipes(actor,pointer);break;
                case MicrogameKind.Rodent:DrawRodent(actor,pointer);break;
                case MicrogameKind.Minesweeper:DrawMines(actor,pointer);break;
                case MicrogameKind.Chips:DrawChips(actor,pointer);break;
                // Every kind not listed in the cases above falls through to the Taipei renderer.
                default:DrawTaipei(actor,pointer);break;
            }
            acceptUiInput=previousInput;
        }
        /// <summary>
        /// Click gate read by Clicked. Draw resets it from Application.isFocused each frame, and
        /// DrawGame narrows it while a game is resolved.
        /// </summary>
        private static bool acceptUiInput;
        /// <summary>
        /// Reports a click only for a mouse-down of the given button inside the rect while input is
        /// accepted. Event.Use marks the event as used, so every later Clicked in the same event
        /// sees a different type and returns false. Overlapping rects therefore trigger only the
        /// first one tested.
        /// </summary>
        private static bool Clicked(Rect rect,Vector2 pointer,int button=0)
        {
            if(!acceptUiInput||Event.current.type!=EventType.MouseDown||Event.current.button!=button||!rect.Contains(pointer))return false;
            Event.current.Use();
            return true;
        }
        /// <summary>
        /// Draws a bevelled button that lightens under the pointer and greys out when disabled. A
        /// disabled button never reports a click.
        /// </summary>
        private static bool Button(Rect rect,Vector2 pointer,string label,bool enabled=true)
        {
            Bevel(rect,enabled?(rect.Contains(pointer)?new Color(.9f,.9f,.8f):Gray):new Color(.4f,.4f,.4f));
            Color oldColor=GUI.color; GUI.color=enabled?Color.black:Color.gray;
            Label(rect,label,buttonText);
            GUI.color=oldColor;
            return enabled&&Clicked(rect,pointer);
        }
        /// <summary>
        /// Draws black text at the given size using a copy of the shared text style.
        /// </summary>
        private static void GameText(Rect rect,string value,int size=16)
        {GUIStyle style=new GUIStyle(text); style.fontSize=size; style.normal.textColor=Color.black; Label(rect,value,style);}
        /// <summary>
        /// Six rows of background tiles (8, 10, 12, 12, 10, 8) are centred on x = 480. A row of 8
        /// starts at 480 - 152 = 328 and ends at 632. They are decorative and dimmed; only the six
        /// tiles below can be clicked.
        /// </summary>
        private static void DrawTaipei(GameSession actor,Vector2 pointer)
        {
            Fill(new Rect(140,130,680,344),new Color(0,.5f,0));
            for(int row=0;row<6;row++)
            {
                int count=row==0||row==5?8:row==1||row==4?10:12;
                for(int column=0;column<count;column++)
                {
                    var rect=new Rect(480-count*19+column*38,151+row*34,38,38);
                    Color oldColor=GUI.color; GUI.color=new Color(.55f,.65f,.55f);
                    // The art index always falls in 1..42. For column 0, row 0 and seed 0 it is 1
                    // + (0 + 0 + 0 + 42) % 42 = 1.
                    DiskArt.Draw(rect,"tp_"+(1+(column+row*11+actor.GameSeed%17+42)%42)); GUI.color=oldColor;
                }
            }
            for(int i=0;i<6;i++)
            {
                // After a win the selected and committed tiles are left out, so the matched pair
                // disappears.
                if(actor.GameResolved&&actor.Won&&(i==actor.Selected||i==actor.CommittedChoice))continue;
                var rect=new Rect(288+i*64,381,58,58);
                // Tiles for which MatchBoard reports not free are drawn darker but still send
                // their index when clicked.
                bool free=MatchBoard.IsFree(i);
                if(actor.Selected==i)Fill(new Rect(rect.x-3,rect.y-3,rect.width+6,rect.height+6),Color.yellow);
                Color oldColor=GUI.color; GUI.color=free?Color.white:new Color(.4f,.5f,.4f);
                DiskArt.Draw(rect,"tp_"+(actor.Tiles[i]+1)); GUI.color=oldColor;
                if(Clicked(rect,pointer))Send(i);
            }
        }
        /// <summary>
        /// Draws a seven-row card pyramid where row r holds r + 1 cards. Only row 6, columns 0, 3
        /// and 6, show real cards, mapped to indices 3, 4 and 5. All other positions show the card
        /// back and cannot be clicked.
        /// </summary>
        private static void DrawTomb(GameSession actor,Vector2 pointer)
        {
            if(actor.Tomb==null)return;
            Fill(new Rect(140,130,680,344),new Color(0,.5f,0));
            DiskArt.Draw(new Rect(240,142,480,318),"tutstomb_1");
            DiskArt.Draw(new Rect(165,376,45,61),"cards_54"); DiskArt.Draw(new Rect(219,376,45,61),"cards_54");
            for(int row=0;row<7;row++)
                for(int column=0;column<=row;column++)
                {
                    // Each row is centred on x = 480. Row 6 has 7 cards 48 pixels apart, starting
                    // at 480 - 168 = 312.
                    var rect=new Rect(480-(row+1)*24+column*48,144+row*37,45,61);
                    int index=row!=6?-1:column==0?3:column==3?4:column==6?5:-1;
                    // A won game hides the selected and committed cards, the same way DrawTaipei
                    // removes its matched pair.
                    bool selected=index>=0&&actor.GameResolved&&actor.Won&&(index==actor.Selected||index==actor.CommittedChoice);
                    if(index<0||!selected)
                    {
                        if(index>=0&&actor.Selected==index)Fill(new Rect(rect.x-3,rect.y-3,51,67),Color.yellow);
                        DiskArt.Draw(rect,index<0?"cards_54":"cards_"+actor.Tomb.Cards[index]);
                        if(index>=0&&Clicked(rect,pointer))Send(index);
                    }
                }
        }
        /// <summary>
        /// Draws tile art with its four numbers placed top, right, bottom and left, in that order
        /// from values[0] to values[3]. An optional yellow border marks hover.
        /// </summary>
        private static void VexTile(Rect rect,int[] values,bool hover=false)
        {
            if(hover)Fill(new Rect(rect.x-2,rect.y-2,rect.width+4,rect.height+4),Color.yellow);
            DiskArt.Draw(rect,"tetravex_13");
            float middle=rect.width*.5f;
            Rect[] edges={new Rect(rect.x+middle-12,rect.y+2,24,23),new Rect(rect.xMax-25,rect.y+middle-11,24,23),new Rect(rect.x+middle-12,rect.yMax-25,24,23),new Rect(rect.x+1,rect.y+middle-11,24,23)};
            for(int edge=0;edge<4;edge++)GameText(edges[edge],values[edge].ToString(),18);
        }
        /// <summary>
        /// The left 3x3 grid shows the fixed tiles and a "?" slot at Missing. The right 3x3 grid
        /// offers only its first three tiles as choices, and the other six are dimmed placeholders.
        /// </summary>
        private static void DrawVex(GameSession actor,Vector2 pointer)
        {
            if(actor.Vex==null)return;
            Fill(new Rect(140,130,680,344),Gray);
            for(int i=0;i<9;i++)
            {
                Rect rect=new Rect(215+(i%3)*68,181+(i/3)*68,66,66);
                // The committed tile fills the gap only when resolved and the choice is in 0..2,
                // the only indices the right grid can send.
                if(i==actor.Vex.Missing&&actor.GameResolved&&actor.CommittedChoice>=0&&actor.CommittedChoice<3)VexTile(rect,actor.Vex.Choices[actor.CommittedChoice],true);
                else if(i==actor.Vex.Missing){Fill(new Rect(rect.x-3,rect.y-3,rect.width+6,rect.height+6),new Color(.25f,.6f,1));DiskArt.Draw(rect,"tetravex_14");GameText(rect,"?",30);}
                else VexTile(rect,actor.Vex.Fixed[i]);
            }
            Fill(new Rect(454,165,2,235),Color.gray);
            for(int i=0;i<9;i++)
            {
                Rect rect=new Rect(505+(i%3)*68,181+(i/3)*68,66,66); bool placeholder=i>=3;
                // Clicking choice i sends i directly, so the sent code matches the index into
                // Vex.Choices.
                if(!placeholder){VexTile(rect,actor.Vex.Choices[i],rect.Contains(pointer));if(Clicked(rect,pointer))Send(i);}
                else {Color oldColor=GUI.color; GUI.color=new Color(.6f,.6f,.6f); VexTile(rect,new[]{1,2,3,4}); GUI.color=oldColor;}
            }
        }
        /// <summary>
        /// A black cell with a 1-pixel gap on the top and left, then a bevel in the shape's colour.
        /// </summary>
        private static void BlockSprite(Rect rect,int shape){Fill(rect,Color.black);Bevel(new Rect(rect.x+1,rect.y+1,rect.width-1,rect.height-1),BlockColors[shape%7]);}
        /// <summary>
        /// Cells are 14 pixels, so the 140 by 280 board fits 10 by 20 cells. Settled cells are
        /// coloured by (x + y) % 7, not by the piece that left them. The statistics, score, lines
        /// and level figures are fixed text.
        /// </summary>
        private static void DrawBlocks(GameSession actor,Vector2 pointer)
        {
            if(actor.Blocks==null)return;
            Fill(new Rect(140,130,680,344),Gray);
            Rect board=new Rect(410,151,140,280);
            Bevel(new Rect(board.x-4,board.y-4,board.width+8,board.height+8),Color.black,true);
            for(int y=0;y<BlockBoard.Height;y++)for(int x=0;x<BlockBoard.Width;x++) if(actor.Blocks.Filled[x,y])BlockSprite(new Rect(board.x+x*14,board.y+y*14,14,14),(x+y)%7);
            var piece=actor.Falling;
            foreach(var cell in actor.Blocks.Piece(piece.Rotation))
            {
                int x=piece.Column+cell.X,y=piece.Row+cell.Y;
                // Cells of the falling piece above the top row (y < 0) are skipped so a spawning
                // piece does not draw over the frame.
                if(y>=0)BlockSprite(new Rect(board.x+x*14,board.y+y*14,14,14),actor.Blocks.Shape);
            }
            Bevel(new Rect(200,150,175,285),Gray,true);GameText(new Rect(208,155,159,26),"Statistics",16);
            for(int shape=0;shape<7;shape++)
            {
                foreach(var cell in BlockBoard.Preview(shape))BlockSprite(new Rect(220+cell.X*11,191+shape*33+cell.Y*11,11,11),shape);
                GameText(new Rect(300,189+shape*33,58,25),"000",16);
            }
            foreach(var block in new[]{new Rect(590,150,160,65),new Rect(590,225,160,65),new Rect(590,300,160,116)})Bevel(block,Gray,true);
            GameText(new Rect(595,154,150,25),"Score",16);GameText(new Rect(595,179,150,27),"000000",20);
            GameText(new Rect(595,229,150,25),"Lines       Level",16);GameText(new Rect(595,254,150,27),"000          01",20);
            GameText(new Rect(595,305,150,24),"Next",16);
            // The preview always shows shape (Shape + 1) % 7, so shape 6 previews shape 0.
            foreach(var cell in BlockBoard.Preview((actor.Blocks.Shape+1)%7))BlockSprite(new Rect(635+cell.X*18,342+cell.Y*18,18,18),(actor.Blocks.Shape+1)%7);
            if(!actor.GameResolved)GameText(new Rect(185,443,590,24),"A / D  Move       Q / E  Rotate       S  Soft drop       W  Drop",14);
        }
        /// <summary>
        /// Scrolls decorative trees and lane obstacles by the progress value from DifficultyRules.
        /// It places the skier in one of three lanes 80 pixels apart, starting at x = 380.
        /// </summary>
        private static void DrawSki(GameSession actor,Vector2 pointer)
        {
            if(actor.Ski==null)return;
            SkiBoard board=actor.Ski;
            float progress=DifficultyRules.SkiProgress(actor.GameResolved?actor.ResolvedElapsed:actor.Duration-actor.Remaining,actor.Duration,actor.GameSpeed);
            Fill(new Rect(140,130,680,344),Color.white);
            DiskArt.Draw(new Rect(156,142,168,88),"ski_53");
            // Distance is progress times 200, floored: a progress of 0.5 reads "Distance  100 m".
            GameText(new Rect(640,145,165,26),"Distance  "+Mathf.FloorToInt(progress*200)+" m",14);
            for(int i=0;i<14;i++)
            {
                float x=i%2==0?335:622;
                // Repeat keeps each tree within a 280-pixel band starting at y = 145. Tree 3 at
                // progress 0 sits at 145 + 123 = 268.
                float y=145+Mathf.Repeat(i*41+progress*350,280);
                DiskArt.Draw(new Rect(x,y,24,48),"ski_50");
            }
            // Drawing starts at the first obstacle not yet passed. After a loss it starts one
            // earlier, so the obstacle that was hit stays on screen.
            for(int i=Mathf.Max(0,board.Passed-(actor.GameResolved&&!actor.Won?1:0));i<board.Blocked.Length;i++)
            {
                // An obstacle reaches the skier's row (y = 387) when progress equals its crossing
                // point. It is drawn only while y is between 191 and 440.
                float y=387-(SkiBoard.CrossingProgress(i)-progress)*650;
                if(y>191&&y<440)DiskArt.Draw(new Rect(380+board.Blocked[i]*80,y-36,32,64),"ski_51");
            }
            Rect skier=new Rect(380+board.Lane*80,375,32,actor.GameResolved&&!actor.Won?32:64);
            DiskArt.Draw(skier,actor.GameResolved&&!actor.Won?"ski_12":"ski_4");
            if(actor.GameResolved&&actor.Won)GameText(new Rect(380,300,260,35),"FINISH!",26);
            // Clicking any lane other than the current one sends a single step toward it: 1 to
            // move right, 0 to move left. From lane 0, clicking lane 2 sends 1.
            for(int lane=0;lane<3;lane++)if(Clicked(new Rect(356+lane*80,180,80,260),pointer)&&lane!=board.Lane)Send(lane>=board.Lane?1:0);
            GameText(new Rect(160,438,640,28),"A / D   Ski left / right",14);
        }
        /// <summary>
        /// Each mask with exactly two of four bits set (3, 5, 6, 9, 10 or 12) has its own art
        /// number; every other mask, including 0, uses the default art.
        /// </summary>
        private static int PipeResource(int mask)
        {
            switch(mask)
            {
                case 10: return 123;
                case 5: return 124;
                case 3: return 126;
                case 6: return 128;
                case 12: return 127;
                case 9: return 125;
                default: return 120;
            }
        }
        private static void PipeTile(Rect rect,int mask){DiskArt.Draw(rect,"pipe_"+PipeResource(mask));}
        /// <summary>
        /// Draws the pipe grid with 37-pixel cells read row-major from Cells[x + y*Width]. It shows
        /// the missing cell as a "?" until a committed piece fills it after resolution, and lists
        /// six clickable pieces that send their index.
        /// </summary>
        private static void DrawPipes(GameSession actor,Vector2 pointer)
        {
            if(actor.Pipes==null)return;
            Fill(new Rect(140,130,680,344),new Color(.5f,0,.5f));
            Bevel(new Rect(208,147,267,267),Gray,true);
            PipeBoard pipeBoard=actor.Pipes;
            for(int y=0;y<PipeBoard.Height;y++)for(int x=0;x<PipeBoard.Width;x++)PipeTile(new Rect(212+x*37,151+y*37,37,37),pipeBoard.Cells[x+y*PipeBoard.Width]);
            // Missing is a row-major index, so its column is Missing % Width and its row is
            // Missing / Width.
            Rect missing=new Rect(212+(pipeBoard.Missing%PipeBoard.Width)*37,151+(pipeBoard.Missing/PipeBoard.Width)*37,37,37);
            if(actor.GameResolved&&actor.CommittedChoice>=0&&actor.CommittedChoice<PipeBoard.Pieces.Length)PipeTile(missing,PipeBoard.Pieces[actor.CommittedChoice]);
            else {Bevel(missing,Gray,true);GameText(missing,"?",28);}
            Bevel(new Rect(525,147,225,267),Gray); GameText(new Rect(530,153,215,27),"Next Pieces",16);
            for(int i=0;i<6;i++)
            {
                // The six pieces are laid out in two columns of three rows: piece 3 is at column
                // 1, row 1.
                Rect rect=new Rect(546+(i%2)*96,190+(i/2)*67,55,55);
                PipeTile(rect,PipeBoard.Pieces[i]);
                if(rect.Contains(pointer))Bevel(new Rect(rect.x,rect.yMax-2,rect.width,2),Color.yellow,false);
                if(Clicked(rect,pointer))Send(i);
            }
            GameText(new Rect(207,425,268,28),"Level 1     Score 0000");
        }
        /// <summary>
        /// Copies a pixel region of a disk texture. The source is given with a top-left origin and
        /// converted to Unity's bottom-left UVs. On a 256-pixel-high texture, source y 0 with
        /// height 32 becomes v = 1 - 32/256 = 0.875 with height 0.125.
        /// </summary>
        private static void ArtRegion(Rect destination,string name,Rect source)
        {
            Texture2D texture=DiskArt.Get(name);
            GUI.DrawTextureWithTexCoords(destination,texture,new Rect(source.x/texture.width,1-source.yMax/texture.height,source.width/texture.width,source.height/texture.height));
        }
        /// <summary>
        /// Draws a 14 by 12 floor grid. Only columns 4..9 and rows 3..7 map onto the board, at x =
        /// column - 4 and y = row - 3. A ring of boxes within columns 2..11 and rows 2..9 surrounds
        /// it as decoration. The mouse is drawn last, so it covers anything in its cell.
        /// </summary>
        private static void DrawRodent(GameSession actor,Vector2 pointer)
        {
            if(actor.Rodent==null)return;
            RodentBoard board=actor.Rodent;
            Fill(new Rect(140,130,680,344),Gray);
            Bevel(new Rect(210,143,355,322),Gray,true);
            for(int row=0;row<12;row++)for(int column=0;column<14;column++)
            {
                Rect rect=new Rect(220+column*24,164+row*24,24,24);
                DiskArt.Draw(rect,"rodent_floor");
                if(column<4||column>9||row<3||row>7)
                {
                    if(column>1&&column<12&&row>1&&row<10)DiskArt.Draw(rect,"rodent_box");
                    continue;
                }
                int x=column-4,y=row-3;
                if(board.Walls[x,y])DiskArt.Draw(rect,"rodent_wall");
                if(x==board.BoxX&&y==board.BoxY)DiskArt.Draw(rect,"rodent_box");
                if(x==board.CatX&&y==board.CatY)DiskArt.Draw(rect,actor.GameResolved&&actor.Won?"rodent_trapped":"rodent_cat");
                if(x==board.X&&y==board.Y)DiskArt.Draw(rect,"rodent_mouse");
            }
            GameText(new Rect(580,154,200,27),"Score       0000");
            GameText(new Rect(580,187,200,27),"Level       1");
            string[] labels={"W","D / E","S","A / Q"};
            Rect[] buttons={new Rect(650,255,60,36),new Rect(695,296,70,36),new Rect(650,337,60,36),new Rect(595,296,80,36)};
            // The on-screen buttons send 0..3 for W, D/E, S and A/Q, the same codes Tick sends for
            // those keys.
            for(int direction=0;direction<4;direction++)if(Button(buttons[direction],pointer,labels[direction]))Send(direction);
        }
        /// <summary>
        /// Clamps to 0..999 and draws three digits. Subtracting 48 turns each character into its
        /// digit value, and the art number is 11 minus that value. So 42 becomes "042" and draws
        /// mine_digit_11, mine_digit_7 and mine_digit_9.
        /// </summary>
        private static void MineCounter(Rect rect,int number)
        {number=Mathf.Clamp(number,0,999);string digits=number.ToString("D3");for(int i=0;i<3;i++)DiskArt.Draw(new Rect(rect.x+i*rect.width/3f,rect.y,rect.width/3f,rect.height),"mine_digit_"+(11-(digits[i]-48)));}
        /// <summary>
        /// Each cell shows wall or floor art. Later checks override earlier ones: exit, then the
        /// key until collected, then the door while shut. The player sprite is picked by Facing 0,
        /// 1 and 2, and any other value uses 109.
        /// </summary>
        private static void DrawChips(GameSession actor,Vector2 pointer)
        {
            ChipsBoard board=actor.Chips;
            if(board==null)return;
            Fill(new Rect(140,130,680,344),Gray);
            DiskArt.Draw(new Rect(165,150,257,282),"chips_333");
            for(int y=0;y<ChipsBoard.Size;y++)for(int x=0;x<ChipsBoard.Size;x++)
            {
                Rect rect=new Rect(340+x*38,155+y*38,38,38);
                int resource=board.Walls[x,y]?1:0;
                if(x==board.ExitX&&y==board.ExitY)resource=21;
                if(x==board.KeyX&&y==board.KeyY&&!board.HasKey)resource=100;
                if(x==board.DoorX&&y==board.DoorY&&!board.DoorOpen)resource=22;
                DiskArt.Draw(rect,"chips_"+resource);
                if(x==board.X&&y==board.Y)DiskArt.Draw(rect,"chips_"+(board.Facing==0?108:board.Facing==1?111:board.Facing==2?110:109));
            }
            Bevel(new Rect(635,155,150,266),Gray,false);
            GameText(new Rect(640,174,140,30),"LEVEL  001",16);
            DiskArt.Draw(new Rect(683,220,48,48),"chips_100");
            GameText(new Rect(641,280,138,30),board.HasKey?"KEY FOUND":"GET THE KEY",14);
            GameText(new Rect(640,330,140,60),"OPEN THE DOOR\nREACH THE EXIT",14);
            if(!actor.GameResolved)GameText(new Rect(185,435,590,25),"WASD move · Q/E left/right",14);
        }
        private static readonly Color Gray = new Color(.75f,.75f,.75f);
        private static readonly Color Navy = new Color(.03f,.04f,.45f);
        /// <summary>
        /// Draws the desktop art and, while the menu is open, the slot list from StartMenuLayout
        /// coordinates. Slot i sends i + 1 and the start-button area sends 0. A win shows a launch
        /// dialog.
        /// </summary>
        private static void DrawStartMenu(GameSession actor,Vector2 pointer)
        {
            StartMenuBoard menu=actor.StartMenu;
            Rect desktop=new Rect(160f,132f,640f,336f);
            DiskArt.Draw(desktop,"Windows98");
            float scaleX=StartMenuLayout.ScaleX(desktop.width),scaleY=StartMenuLayout.ScaleY(desktop.height),top=StartMenuLayout.Top(desktop.y,desktop.height);
            // Converts StartMenuLayout coordinates into the scaled desktop rect, measuring from
            // the layout's top edge rather than from desktop.y.
            Rect MenuRect(float x,float y,float width,float height){return new Rect(desktop.x+x*scaleX,top+y*scaleY,width*scaleX,height*scaleY);}
            if(menu.Open)
            {
                ArtRegion(MenuRect(0,0,StartMenuLayout.MenuWidth,StartMenuLayout.MenuHeight),"startbuttonnormal",new Rect(0,0,StartMenuLayout.MenuWidth,StartMenuLayout.MenuHeight));
                for(int i=0;i<StartMenuBoard.Slots;i++)
                {
                    Rect rect=MenuRect(25,StartMenuLayout.SlotY(i),162,35);
                    if(i==menu.Target)
                    {
                        Fill(rect,Gray);
                        // The icon for slot i comes from a 32-pixel square in the menu art, 35
                        // pixels further down for each slot.
                        ArtRegion(MenuRect(27,StartMenuLayout.SlotY(i)+1,30,32),"startbuttonror2",new Rect(31,118+i*35,32,32));
                        GUIStyle menuText=new GUIStyle(text){fontSize=8,alignment=TextAnchor.MiddleLeft};
                        menuText.normal.textColor=Color.black;
                        Label(MenuRect(61,StartMenuLayout.SlotY(i),126,35),"Risk of Rain 2",menuText);
                    }
                    if(rect.Contains(pointer))Bevel(new Rect(rect.x,rect.yMax-1,rect.width,1),Color.yellow,false);
                    if(Clicked(rect,pointer))Send(i+1);
                }
            }
            // The start-button hit area is placed at layout y = 464 and sized 36 by 16 layout
            // units, all scaled by the desktop's size relative to the layout's full desktop size.
            if(Clicked(new Rect(desktop.x,desktop.y+464*desktop.height/StartMenuLayout.DesktopHeight,36*desktop.width/StartMenuLayout.DesktopWidth,16*desktop.height/StartMenuLayout.DesktopHeight),pointer))Send(0);
            if(actor.GameResolved&&actor.Won)
            {
                Bevel(new Rect(345,230,390,150),Gray,false);
                Fill(new Rect(350,235,380,24),Navy);
                Label(new Rect(355,235,370,24),"Risk of Rain 2");
                GameText(new Rect(360,280,360,60),"Launching Risk of Rain 2...",20);
            }
        }
        /// <summary>
        /// Map shifts layout coordinates by (180, 132) and squashes them vertically by 0.78 to
        /// match the drawn art. Ink unpacks 0xRRGGBB, so 0xFF8000 becomes (1, 128/255, 0). Clicks
        /// send 0 and 1 for the two tool buttons, 10 + i for palette entry i, and 2 for the
        /// picture.
        /// </summary>
        private static void DrawPaint(GameSession actor,Vector2 pointer)
        {
            Rect Map(float x,float y,float width,float height)=>new Rect(180+x,132+y*.78f,width,height*.78f);
            Color Ink(int index) { int rgb=PaintBoard.Colors[index]; return new Color((rgb>>16&255)/255f,(rgb>>8&255)/255f,(rgb&255)/255f); }
            PaintBoard board=actor.Paint;
            DiskArt.Draw(new Rect(180,132,600,331.5f),board.Bucket?"mspaint98Bucket":"mspaint98Pencil");
            Rect sourcePicture=Map(57,40,533,303);
            // A negative Fill means nothing has been painted yet: the picture stays white and
            // shows the target colour's name in that colour.
            Fill(sourcePicture,board.Fill<0?Color.white:Ink(board.Fill));
            if(board.Fill<0)
            {
                GUIStyle targetName=new GUIStyle(large){fontSize=52}; targetName.normal.textColor=Ink(board.Target);
                Label(sourcePicture,PaintBoard.Names[board.Target],targetName);
            }
            if(Clicked(Map(27,59,21,23),pointer))Send(0);
            if(Clicked(Map(5,106,21,23),pointer))Send(1);
            for(int i=0;i<PaintBoard.Colors.Length;i++)if(Clicked(Map(61+i*15,379,14,15),pointer))Send(10+i);
            if(board.Selected>=0)Fill(Map(5,369,13,13),Ink(board.Selected));
            if(Clicked(sourcePicture,pointer))Send(2);
        }
        /// <summary>
        /// Draws the table, score display and both flippers, whose art switches to raised while
        /// Left or Right is above 0. The ball is drawn only while its normalised Y is at most 1.
        /// </summary>
        private static void DrawPinball(GameSession actor,Vector2 pointer)
        {
            PinballBoard board=actor.Pinball;
            Rect table=new Rect(220,132,282,331);
            void Flipper(bool left)
            {
                // Flipper pivots sit at 27% and 73% of the table width and 90% of its height.
                float x=table.x+(left?.27f:.73f)*table.width,y=table.y+.9f*table.height;
                string flipper=left?(board.Left>0?"pinball_left_up":"pinball_left_rest"):(board.Right>0?"pinball_right_up":"pinball_right_rest");
                DiskArt.Draw(new Rect(x-(left?64:63),y-48,128,96),flipper);
            }
            DiskArt.Draw(table,"pinball_table");
            DiskArt.Draw(new Rect(530,139,204,181),"pinball_display");
            Fill(new Rect(541,330,184,47),Color.black);
            Label(new Rect(541,330,184,47),board.Outcome==0?"TIME YOUR FLIP":"");
            if(board.Y<=1)DiskArt.Draw(new Rect(table.x+board.X*table.width-6,table.y+board.Y*table.height-6,12,12),"pinball_ball");
            Flipper(true);
            Flipper(false);
            // The buttons send 1 and 2, the same bits Tick ORs together for the A/Q and D/E keys.
            if(Button(new Rect(535,392,90,47),pointer,"A / Q"))Send(1);
            if(Button(new Rect(635,392,90,47),pointer,"D / E"))Send(2);
        }
        /// <summary>
        /// The left counter always shows 4 and the right one shows elapsed seconds, floored. The
        /// face reflects won, lost or in play. Each cell sends x + y*Width when clicked.
        /// </summary>
        private static void DrawMines(GameSession actor,Vector2 pointer)
        {
            if(actor.Mines==null)return;
            Rect board=new Rect(360,206,240,240);
            Bevel(new Rect(346,139,268,321),Gray); Bevel(new Rect(355,149,250,47),Gray,true);
            MineCounter(new Rect(364,155,45,32),4); MineCounter(new Rect(550,155,45,32),Mathf.FloorToInt(actor.Duration-actor.Remaining));
            DiskArt.Draw(new Rect(464,155,32,32),actor.GameResolved?(actor.Won?"mine_face_1":"mine_face_2"):"mine_face_0");
            Bevel(new Rect(board.x-3,board.y-3,board.width+6,board.height+6),Gray,true);
            for(int y=0;y<MineBoard.Height;y++)for(int x=0;x<MineBoard.Width;x++)
            {
                int cell=x+y*MineBoard.Width; Rect rect=new Rect(board.x+x*30,board.y+y*30,30,30);
                // During play: hidden cells use art 0, flagged cells 1, a clue n uses 15 - n, and
                // empty cells 15.
                int resource=actor.Mines.Hidden[cell]?0:actor.Mines.Flagged[cell]?1:actor.Mines.Clues[cell]>0?15-actor.Mines.Clues[cell]:15;
                // After resolution every mine is revealed. The clicked mine in a loss uses 3, a
                // flagged mine 1 and any other mine 5; non-mines show their clue.
                if(actor.GameResolved)resource=actor.Mines.Mines[cell]?(actor.CommittedChoice==cell&&!actor.Won?3:actor.Mines.Flagged[cell]?1:5):(actor.Mines.Clues[cell]>0?15-actor.Mines.Clues[cell]:15);
                DiskArt.Draw(rect,"mine_tile_"+resource);
                if(Clicked(rect,pointer))Send(cell);
            }
        }
        /// <summary>
        /// Positive cards draw their art; 0 or below draws an empty green inset slot. Selection
        /// adds a 3-pixel yellow border.
        /// </summary>
        private static void Card(Rect rect,int card,bool selected=false)
        {
            if(selected)Fill(new Rect(rect.x-3,rect.y-3,rect.width+6,rect.height+6),Color.yellow);
            if(card>0)DiskArt.Draw(rect,"cards_"+card);
            else Bevel(rect,new Color(0,.35f,0),true);
        }
        /// <summary>
        /// Draws seven columns of five cards. A set bit in Mask marks a cleared column: its bottom
        /// card is left out and the rest are dimmed. Only the bottom card of an uncleared column
        /// can be clicked, sending the column index.
        /// </summary>
        private static void DrawGolf(GameSession actor,Vector2 pointer)
        {
            GolfBoard board=actor.Golf;
            if(board==null)return;
            Fill(new Rect(140,130,680,344),new Color(0,.5f,0));
            for(int column=0;column<7;column++)
                for(int row=0;row<5;row++)
                    if(row!=4||(board.Mask&(1<<column))==0)
                    {
                        Rect rect=new Rect(205+column*79,151+row*34,52,71);
                        int card=board.Tableau[column,row];
                        Color oldColor=GUI.color;
                        if((board.Mask&(1<<column))!=0)GUI.color=new Color(.45f,.45f,.45f);
                        Card(rect,card);
                        GUI.color=oldColor;
                        if(row==4&&Clicked(rect,pointer))Send(column);
                    }
            Card(new Rect(250,380,49,67),54);
            Card(new Rect(390,380,49,67),board.TopCard);
            GameText(new Rect(470,393,260,32),"CHAIN   "+board.Cleared+" / 3",20);
            GameText(new Rect(470,427,260,25),"One rank up or down",14);
        }
        /// <summary>
        /// Draws dealer and player hands and the next card, with HIT sending 0 and STAND sending 1.
        /// </summary>
        private static void DrawBlackjack(GameSession actor,Vector2 pointer)
        {
            BlackjackBoard board=actor.Blackjack;
            if(board==null)return;
            Fill(new Rect(140,130,680,344),new Color(0,.4f,.22f));
            GameText(new Rect(200,140,450,28),"DEALER  "+board.Dealer,18);
            for(int i=0;i<2;i++)Card(new Rect(340+i*60,178,52,71),board.DealerCards[i]);
            GameText(new Rect(620,158,165,28),"NEXT CARD",14); Card(new Rect(675,191,52,71),board.Next);
            // After a resolved hit, the shown total adds the next card's rank capped at 10: a
            // player at 15 drawing rank 12 shows 25.
            int total=board.Player+(actor.GameResolved&&actor.CommittedChoice==0?Mathf.Min(10,GolfBoard.Rank(board.Next)):0);
            GameText(new Rect(200,274,450,28),"PLAYER  "+total,18);
            for(int i=0;i<2;i++)Card(new Rect(340+i*60,309,52,71),board.PlayerCards[i]);
            if(actor.GameResolved&&actor.CommittedChoice==0)Card(new Rect(460,309,52,71),board.Next);
            if(Button(new Rect(290,406,170,34),pointer,"HIT"))Send(0);
            if(Button(new Rect(485,406,170,34),pointer,"STAND"))Send(1);
            if(!actor.GameResolved)DiskArt.Draw(new Rect(170,455,620,17),"blakjak_31");
        }
        /// <summary>
        /// Creates a GameObject kept across scene loads with the GUI and feedback components. It
        /// also hooks pause-screen creation so Escape can close the overlay.
        /// </summary>
        internal static void Install()
        {
            ui=new GameObject("MICRO interface");
            UnityEngine.Object.DontDestroyOnLoad(ui);
            ui.AddComponent<MicroGUI>();
            feedback=ui.AddComponent<MicroFeedback>();

            On.RoR2.UI.PauseScreenController.InstantiatePauseScreen+=Pause;
        }
        private static EthranetExplorer.DesktopInputScope focus;
        private static StagePreviewCamera preview;
        private static MicroFeedback feedback;
        private static GameObject ui;
        /// <summary>
        /// Built lazily in Setup. Every renderer copies or reads these, so they stay null until
        /// Draw first runs.
        /// </summary>
        private static GUIStyle text, large, buttonText, tileText;
        private static Texture2D cursor;
        /// <summary>
        /// Unscaled-time deadlines for repeated moves in Rodent and Chips, and for soft drops in
        /// Tetris.
        /// </summary>
        private static float chipMoveAt;
        private static float softDropAt;
        /// <summary>
        /// Last WASD bitmask sent in a custom round, so only changes are sent.
        /// </summary>
        private static int customMove;
        /// <summary>
        /// Runs once, guarded by text being non-null. GUI.skin is available only inside OnGUI,
        /// which is why this runs from Draw rather than Install.
        /// </summary>
        private static void Setup()
        {
            if(text!=null)return;
            text=new GUIStyle(GUI.skin.label){fontSize=16,alignment=TextAnchor.MiddleCenter};
            text.normal.textColor=Color.white;
            large=new GUIStyle(text){fontSize=40};buttonText=new GUIStyle(text){fontSize=14};tileText=new GUIStyle(text){fontSize=32};
            tileText.normal.textColor=Navy;
            cursor=DesktopUI.Cursor;
        }
        private static UnityEngine.GameObject Pause(On.RoR2.UI.PauseScreenController.orig_InstantiatePauseScreen orig,bool minimal)
        {
            // Escape while busy sends a close and returns null, so no pause screen is created.
            if(local&&local.Busy){Send((int)MicroAction.Close);return null;}
            return orig(minimal);
        }
        private static MicroController local;
        /// <summary>
        /// Keyboard polling is skipped when the window is unfocused, Tab is held, the phase is not
        /// Playing or the game is already resolved.
        /// </summary>
        internal static void Tick()
        {
            MicroController found=null;
            foreach(var user in NetworkUser.readOnlyLocalPlayersList)
            {
                var body=user.localUser?.cachedBody;
                var micro=body?body.GetComponent<MicroController>():null;
                if(micro&&micro.Busy&&body.healthComponent.alive&&!Ethranet.IsBrowsing(body)){found=micro;break;}
            }
            if(local!=found)
            {
                // When the controller changes, the preview is released. Restore is passed as true
                // when there was no previous controller or its stage cooldown has run out.
                ClearPreview(!local||local.StageCooldown<=0);
                focus?.Dispose(); focus=null; local=found;
                if(local)
                {
                    var pcmc=local.Body.master.GetComponent<PlayerCharacterMasterController>();
                    if(pcmc)
                    {
                        if(pcmc.networkUser?.localUser!=null)
                        {
                            var user=pcmc.networkUser.localUser;
                            focus=new DesktopInputScope(user);
                            // A preview camera is created at once only when the new controller
                            // opens in the Menu or Stage phase; Draw also creates one on entering
                            // Stage.
                            if(local.Phase==MicroPhase.Menu||local.Phase==MicroPhase.Stage)
                                if(user.cameraRigController)preview=new StagePreviewCamera(user.cameraRigController);
                        }
                    }
                }
            }
            if(!local||(local.Phase!=MicroPhase.Stage&&local.Phase!=MicroPhase.Menu))ClearPreview(!local||local.StageCooldown<=0);
            if(local&&feedback)feedback.Show(local);
            if(!local||!Application.isFocused||Input.GetKey(KeyCode.Tab)||local.Phase!=MicroPhase.Playing||local.Game==null||local.Game.GameResolved)return;
            int code=-1;
            MicrogameKind kind=local.Game.Kind;
            if(local.Game.CustomRound!=null&&Microgames.UsesMovementKeys(kind))
            {
                // W=1, D=2, S=4, A=8. Holding W and D gives 3, sent as 9903. Releasing all keys
                // sends 9900 once.
                int move=(Input.GetKey(KeyCode.W)?1:0)|(Input.GetKey(KeyCode.D)?2:0)|(Input.GetKey(KeyCode.S)?4:0)|(Input.GetKey(KeyCode.A)?8:0);
                if(move!=customMove){customMove=move;Send(9900+move);}
                return;
            }
            if(kind==MicrogameKind.Pinball)
            {
                // Key-down only, so each press sends once. A/Q and D/E pressed in the same frame
                // combine into 3. A frame with neither press sends nothing.
                code=(Input.GetKeyDown(KeyCode.A)||Input.GetKeyDown(KeyCode.Q)?1:0)|(Input.GetKeyDown(KeyCode.D)||Input.GetKeyDown(KeyCode.E)?2:0);
                if(code==0)return;
            }
            else if(kind==MicrogameKind.Tetris)
            {
                // One code per frame, in priority order. Holding S repeats a soft drop no faster
                // than every 0.08 seconds.
                if(Input.GetKeyDown(KeyCode.A))code=0;
                else if(Input.GetKeyDown(KeyCode.D))code=1;
                else if(Input.GetKeyDown(KeyCode.Q))code=2;
                else if(Input.GetKeyDown(KeyCode.E))code=3;
                else if(Input.GetKeyDown(KeyCode.W))code=5;
                else if(Input.GetKey(KeyCode.S) && Time.unscaledTime>=softDropAt){code=4;softDropAt=Time.unscaledTime+.08f;}
            }
            else if(kind==MicrogameKind.Rodent||kind==MicrogameKind.Chips)
            {
                // Held keys repeat every 0.13 seconds, and the deadline is set only when a move is
                // sent.
                if(Time.unscaledTime<chipMoveAt)return;
                if(Input.GetKey(KeyCode.W))code=0;
                else if(Input.GetKey(KeyCode.D)||Input.GetKey(KeyCode.E))code=1;
                else if(Input.GetKey(KeyCode.S))code=2;
                else if(Input.GetKey(KeyCode.A)||Input.GetKey(KeyCode.Q))code=3;
                if(code>=0)chipMoveAt=Time.unscaledTime+.13f;
            }
            else if(kind==MicrogameKind.SkiFree)
            {
                // Each key press moves one lane; holding a key does not repeat.
                if(Input.GetKeyDown(KeyCode.A) || Input.GetKeyDown(KeyCode.Q))code=0;
                else if(Input.GetKeyDown(KeyCode.D) || Input.GetKeyDown(KeyCode.E))code=1;
            }
            if(code>=0)Send(code);
        }
        /// <summary>
        /// Does nothing when no local controller is selected, so the renderers and the pause hook
        /// can call it freely.
        /// </summary>
        private static void Send(int code){if(local)MicroNetwork.Send(local,code);}
        /// <summary>
        /// hovered holds the key last focused by the preview camera so it is not refocused every
        /// frame; previewPage clears it when the page changes.
        /// </summary>
        private static int hovered=-1,previewPage=-1;
        private static void ClearPreview(bool restore=true) { preview?.Release(restore); preview=null; hovered=previewPage=-1; }
        /// <summary>
        /// Fits the 960x540 canvas into the scene camera's viewport with a uniform scale. A
        /// 2560x1080 view gives min(2.67, 2) = 2, centred with a 320-pixel side margin. The
        /// camera's pixelRect has a bottom-left origin, so y comes from Screen.height - yMax. The
        /// pointer is mapped back into canvas units the same way.
        /// </summary>
        internal static void Draw()
        {
            if(!local||!local.Body.healthComponent.alive||Input.GetKey(KeyCode.Tab))return;
            Setup();
            var actor=local;
            var user=actor.Body.master.GetComponent<PlayerCharacterMasterController>()?.networkUser?.localUser;
            var rig=user?.cameraRigController;
            if(!rig||!rig.sceneCam||user.pauseScreenController)return;
            Rect screen=rig.sceneCam.pixelRect; float scale=Mathf.Min(screen.width/960f,screen.height/540f);
            float x=screen.x+(screen.width-960f*scale)/2,y=Screen.height-screen.yMax+(screen.height-540f*scale)/2;
            Matrix4x4 previous=GUI.matrix; Color previousColor=GUI.color;
            // Clicks are accepted only while the application has focus; DrawGame may narrow this
            // further.
            acceptUiInput=Application.isFocused;
            try {
                GUI.matrix=Matrix4x4.TRS(new Vector3(x,y),Quaternion.identity,new Vector3(scale,scale,1));
                Vector2 pointer=new Vector2((Input.mousePosition.x-x)/scale,(Screen.height-Input.mousePosition.y-y)/scale);
                if(actor.Phase==MicroPhase.Menu)
                {
                    Bevel(new Rect(170,345,620,180),Gray);Fill(new Rect(176,351,608,30),Navy);
                    Label(new Rect(180,351,600,30),"BROWSE",text);
                    // The stage button stays disabled during the cooldown, and its label shows the
                    // seconds rounded up.
                    if(Button(new Rect(190,394,280,60),pointer,actor.StageCooldown>0?"BROWSE STAGE\n"+Mathf.CeilToInt(actor.StageCooldown)+"s":"BROWSE STAGE",actor.StageCooldown<=0))Send(0);
                    if(Button(new Rect(490,394,280,60),pointer,"BROWSE ETHRANET"))Send(1);
                    if(Button(new Rect(320,469,320,35),pointer,"CLOSE"))Send((int)MicroAction.Close);
                }
                else if(actor.Phase==MicroPhase.Stage)
                {
                    if(previewPage!=actor.Page) { hovered=-1; previewPage=actor.Page; }
                    if(preview==null)preview=new StagePreviewCamera(rig);
                    Bevel(new Rect(120,303,720,224),Gray);Fill(new Rect(126,309,708,30),Navy);
                    Label(new Rect(130,309,700,30),"BROWSE STAGE  "+(actor.Page+1)+" / "+actor.Pages,text);
                    for(int i=0;i<actor.Labels.Length;i++)
                    {
                        var rect=new Rect(140+(i%2)*345,351+(i/2)*56,335,48);
                        // Hovering refocuses the preview only for a new key that has a preview
                        // point.
                        if(acceptUiInput&&rect.Contains(pointer)&&hovered!=actor.Keys[i]&&i<actor.PreviewPoints.Length)
                        {
                            hovered=actor.Keys[i];
                            preview.Focus(actor.PreviewPoints[i]);
                        }
                        // Entries send 100 + key; paging and close send their MicroAction codes.
                        if(Button(rect,pointer,actor.Labels[i]))Send(100+actor.Keys[i]);
                    }
                    if(actor.Labels.Length==0)GameText(new Rect(180,351,600,50),"NO INTERACTABLES IN THIS STAGE",16);
                    // The page buttons are enabled only while an earlier or later page exists.
                    if(Button(new Rect(140,467,160,34),pointer,"<",actor.Page>0))Send((int)MicroAction.PreviousPage);
                    if(Button(new Rect(660,467,160,34),pointer,">",actor.Page+1<actor.Pages))Send((int)MicroAction.NextPage);
                    if(Button(new Rect(330,467,300,34),pointer,"CLOSE"))Send((int)MicroAction.Close);
                    GameText(new Rect(140,502,680,23),actor.Status,12);
                }
                else if(actor.Game!=null)
                {
                    // The prompt dims the screen and shows the game's command and controls; the
                    // result phases show only SUCCESS! or FAILURE!.
                    if(actor.Phase==MicroPhase.Prompt)
                    {
                        Fill(new Rect(0,0,960,540),new Color(0,0,0,.65f));
                        DesktopUI.Label(new Rect(80,160,800,130),Microgames.Command(actor.Game.Kind),76,null,TextAnchor.MiddleCenter);
                        Label(new Rect(120,315,720,50),Microgames.Controls(actor.Game.Kind));
                    }
                    else if(actor.Phase==MicroPhase.Playing)DrawGame(actor.Game,pointer);
                    else if(actor.Phase==MicroPhase.Success||actor.Phase==MicroPhase.Failure)
                        Label(new Rect(180,205,600,70),actor.Phase==MicroPhase.Success?"SUCCESS!":"FAILURE!",large);
                }
                // The cursor is drawn last in canvas units so it sits above everything and scales
                // with the canvas.
                GUI.DrawTexture(new Rect(pointer.x,pointer.y,24,30),cursor);
            } finally { GUI.matrix=previous; GUI.color=previousColor; }
        }
        /// <summary>
        /// Undoes Install and Tick's state. It restores the camera, unhooks the pause screen,
        /// releases input focus and destroys the UI object, the cursor texture and the disk art.
        /// </summary>
        internal static void Dispose()
        {
            ClearPreview(true);
            On.RoR2.UI.PauseScreenController.InstantiatePauseScreen-=Pause;
            focus?.Dispose();focus=null;local=null;
            if(ui)UnityEngine.Object.Destroy(ui);
            if(cursor)UnityEngine.Object.Destroy(cursor);
            DiskArt.Dispose();
        }
    }
}
