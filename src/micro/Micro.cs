/*
 * Builds five small seeded puzzle boards: a key-and-door maze, a wall-cutting field with bouncing
 * balls, a free-cell deal, a golf-solitaire run and a blackjack hand. The Plugin class creates a
 * new survivor, MICRO, from a source survivor body and its SurvivorDef. It clones two weapon
 * skills, rebuilds the skill families and state machines, and registers everything in a content
 * pack. The same seed always rebuilds the same board, and most boards report 1 for a win, -1 for a
 * loss and 0 for an undecided input. The two skill states hand their activation to the body's
 * MicroController. On the server they call it directly, and on a client with authority they send a
 * MicroNetwork action.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using BepInEx;
using EthranetExplorer;
using EntityStates;
using R2API;
using R2API.Utils;
using RoR2;
using RoR2.ContentManagement;
using RoR2.Networking;
using RoR2.Skills;
using UnityEngine;
using UnityEngine.Networking;
using UnityEngine.SceneManagement;

namespace Micro
{
/// <summary>
/// A 7x7 maze with a border wall and a dividing wall down column 3. The only gap is at (3,3), the
/// door cell. The seed mirrors and rotates the whole layout, so the key, door, exit and walls move
/// together.
/// </summary>
public sealed class ChipsBoard
{
    public const int Size=7;
    public readonly int KeyX,KeyY,DoorX,DoorY,ExitX,ExitY;
    public int X,Y;
    public bool HasKey,DoorOpen;
    public readonly bool[,] Walls=new bool[Size,Size];
    /// <summary>
    /// Holds the last requested direction code even when the move is blocked, and starts at 2.
    /// </summary>
    public int Facing=2;
    public ChipsBoard(int seed)
    {
        var random=new System.Random(seed);
        // turns picks 0 to 3 quarter turns, and mirror is true for about half of all seeds.
        int turns=random.Next(4); bool mirror=random.Next(2)==0;
        (X,Y)=Cell(1,3,mirror,turns);
        (KeyX,KeyY)=Cell(2,1,mirror,turns);
        (DoorX,DoorY)=Cell(3,3,mirror,turns);
        (ExitX,ExitY)=Cell(5,3,mirror,turns);
        // Loops over the untransformed layout and writes each wall into its transformed cell, so
        // the walls line up with the moved key, door and exit.
        for(int y=0;y<Size;y++)
        for(int x=0;x<Size;x++)
        {
            var cell=Cell(x,y,mirror,turns);
            Walls[cell.Item1,cell.Item2]=x==0||x==Size-1||y==0||y==Size-1||(x==3&&y!=3);
        }
    }
    /// <summary>
    /// Direction codes are 0 for y-1, 1 for x+1, 2 for y+1 and 3 for x-1, in board coordinates.
    /// Returns 1 only on the step onto the exit and 0 otherwise, so this game has no losing result.
    /// </summary>
    public int Move(int direction)
    {
        if(direction<0||direction>3)return 0;
        Facing=direction;
        int nx=X+(direction==3?-1:direction==1?1:0),ny=Y+(direction==2?1:direction==0?-1:0);
        // The bounds test runs before the Walls lookup so the array index stays in range.
        if(nx<0||ny<0||nx>=Size||ny>=Size||Walls[nx,ny])return 0;
        // The door acts as a wall until the key cell has been visited.
        if(nx==DoorX&&ny==DoorY&&!HasKey)return 0;
        X=nx;Y=ny;
        if(X==KeyX&&Y==KeyY)HasKey=true;
        if(X==DoorX&&Y==DoorY)DoorOpen=true;
        return X==ExitX&&Y==ExitY?1:0;
    }
    /// <summary>
    /// Mirrors x first, then rotates each quarter turn as (x,y) to (6-y,x). For example, (1,3) with
    /// one turn becomes (3,1), and with the mirror it becomes (5,3) and then (3,5).
    /// </summary>
    static (int,int) Cell(int x,int y,bool mirror,int turns)
    {
        if(mirror)x=Size-1-x;
        for(int i=0;i<turns;i++){int next=Size-1-y;y=x;x=next;}
        return (x,y);
    }
}
/// <summary>
/// A 20x12 field with two bouncing balls where the player makes one cut. The wall grows both ways
/// from the chosen cell over BuildSeconds. The cut wins if no ball touches the wall, both balls end
/// on the same side, and the empty side is at least 14.5% of the field.
/// </summary>
public sealed class JezzBoard
{
    public const int Width=20,Height=12;
    public const float BuildSeconds=0.9f;
    /// <summary>
    /// Ball 0 starts at (8,4) and ball 1 at (12,8). Each moves 0.3 units per unit of elapsed time
    /// on each axis, with a sign chosen by the seed.
    /// </summary>
    public readonly float[] StartX=new float[2],StartY=new float[2],VX=new float[2],VY=new float[2];
    /// <summary>
    /// -1 means no cut yet. Codes 0-239 are vertical cuts and codes 240-479 are horizontal cuts,
    /// with the cell given by the code mod 240. For example, 265 is horizontal at column 5, row 1.
    /// </summary>
    public int CutCode=-1;
    public float CutAt;
    /// <summary>
    /// Sticky: once any ball touches the growing wall, this flag stays set and the cut fails when
    /// it completes.
    /// </summary>
    bool collision;
    public JezzBoard(int seed)
    {
        var random=new System.Random(seed);
        for(int i=0;i<2;i++)
        {
            StartX[i]=8+i*4;StartY[i]=4+i*4;
            VX[i]=(random.Next(2)==0?-1:1)*.3f;
            VY[i]=(random.Next(2)==0?-1:1)*.3f;
        }
    }
    /// <summary>
    /// Reflects the value into [0,max] by taking it modulo 2*max, correcting a negative remainder,
    /// and folding back the upper half. With max 19.2, 20 gives 18.4 and -1 gives 1.
    /// </summary>
    static float Bounce(float value,float max)
    {
        value%=max*2;if(value<0)value+=max*2;
        return value<=max?value:max*2-value;
    }
    /// <summary>
    /// Positions are computed in closed form from elapsed time, so no per-frame state is kept. The
    /// 0.4 offset keeps ball centres 0.4 away from each edge.
    /// </summary>
    public float X(int ball,float elapsed)=>.4f+Bounce(StartX[ball]-.4f+VX[ball]*elapsed,Width-.8f);
    public float Y(int ball,float elapsed)=>.4f+Bounce(StartY[ball]-.4f+VY[ball]*elapsed,Height-.8f);
    public bool Horizontal=>CutCode>=Width*Height;
    public int Column=>CutCode%(Width*Height)%Width;
    public int Row=>CutCode%(Width*Height)/Width;
    /// <summary>
    /// Clamps to 0 before CutAt and to 1 once BuildSeconds have passed.
    /// </summary>
    public float Progress(float elapsed)=>Math.Max(0,Math.Min(1,(elapsed-CutAt)/BuildSeconds));
    /// <summary>
    /// Only the first in-range cut is accepted, and cells on the border row or column are rejected.
    /// The method always returns 0; Advance decides the result.
    /// </summary>
    public int Cut(int code,float elapsed)
    {
        if(CutCode>=0||code<0||code>=Width*Height*2)return 0;
        int column=code%Width,row=code%(Width*Height)/Width;
        if(column<1||row<1||column>=Width-1||row>=Height-1)return 0;
        CutCode=code;CutAt=elapsed;return 0;
    }
    /// <summary>
    /// Call this repeatedly with increasing elapsed time after Cut. It returns 0 until the wall
    /// finishes, then -1 or 1 on every later call.
    /// </summary>
    public int Advance(float elapsed)
    {
        if(CutCode<0)return 0;
        float progress=Progress(elapsed);
        for(int i=0;i<2;i++)
        {
            // along is the ball coordinate parallel to the wall and across is its distance axis.
            // The covered span [start*(1-progress), start+(max-start)*progress] grows toward both
            // edges so both ends arrive together.
            float along=Horizontal?X(i,elapsed):Y(i,elapsed),across=Horizontal?Y(i,elapsed):X(i,elapsed),start=Horizontal?Column:Row,max=Horizontal?Width:Height,lane=Horizontal?Row:Column;
            // A ball counts as touching when it is within 0.42 of the wall's lane and inside the
            // covered span widened by 0.3 at each end.
            if(Math.Abs(across-lane)<.42f&&along>=start*(1-progress)-.3f&&along<=start+(max-start)*progress+.3f)collision=true;
        }
        if(progress<1)return 0;
        float left=Horizontal?Y(0,elapsed):X(0,elapsed),right=Horizontal?Y(1,elapsed):X(1,elapsed),line=Horizontal?Row:Column,side=Horizontal?Height:Width;
        // area is the fraction of the field on the side without ball 0. A vertical cut at column
        // 10 with ball 0 at x=12 gives 10/20=0.5. Column 2 with ball 0 at x=5 gives 0.1, which is
        // below 0.145 and fails.
        float area=left>line?line/side:(side-line)/side,needed=.145f;
        // Also fails when the two balls end up on opposite sides of the line.
        if(collision||left>line!=right>line||area<needed)return -1;
        return 1;
    }
}
/// <summary>
/// A free-cell deal with a single ace hidden one card below the top of the Target column. Selecting
/// that column and then clicking the empty free cell wins.
/// </summary>
public sealed class FreeCellBoard
{
    public readonly int Target,EmptyCell,Suit;
    /// <summary>
    /// Cards are encoded as suit*13+rank, where rank 1 is the ace. A value of 0 marks the empty
    /// cell.
    /// </summary>
    public readonly int[][] Columns=new int[8][];
    public readonly int[] Cells=new int[4];
    public int Selected=-1;
    public FreeCellBoard(int seed)
    {
        var random=new System.Random(seed);
        Target=random.Next(8);EmptyCell=random.Next(4);Suit=random.Next(4);
        // The deck leaves out aces, 48 cards in all, so the only ace on the board is the one
        // inserted later.
        var deck=new List<int>();
        for(int suit=0;suit<4;suit++)
            for(int rank=2;rank<=13;rank++)deck.Add(suit*13+rank);
        // Fisher-Yates shuffle.
        for(int i=deck.Count-1;i>0;i--)
        {
            int j=random.Next(i+1);
            (deck[i],deck[j])=(deck[j],deck[i]);
        }
        int next=0;
        // Fills three cells and leaves Cells[EmptyCell] at 0.
        for(int i=0;i<4;i++)if(i!=EmptyCell)Cells[i]=deck[next++];
        for(int column=0;column<8;column++)
        {
            // 5*6 + 3*5 = 45 cards in the columns plus 3 in the cells uses all 48 cards exactly.
            int count=column<5?6:5;
            var cards=new List<int>();
            for(int i=0;i<count;i++)cards.Add(deck[next++]);
            // Inserting before the last card leaves the ace second from the top, so the target
            // column holds one extra card.
            if(column==Target)cards.Insert(cards.Count-1,Suit*13+1);
            Columns[column]=cards.ToArray();
        }
    }
    /// <summary>
    /// Codes 0-7 toggle the selected column, and clicking the selected column again clears it.
    /// Codes 8-11 are cells. Dealt cards are worth at least 2, so only EmptyCell is 0 and only that
    /// cell decides. No card is ever moved.
    /// </summary>
    public int Click(int code)
    {
        if(code>=0&&code<8){Selected=Selected==code?-1:code;return 0;}
        if(code>=8&&code<12&&Selected>=0&&Cells[code-8]==0)return Selected==Target?1:-1;
        return 0;
    }
}
/// <summary>
/// Seven exposed cards, where three form a run away from Start in Direction and the rest can never
/// be played. Clicking the three in order wins, and any click on a card that does not fit loses.
/// </summary>
public sealed class GolfBoard
{
    public readonly int Start,Direction;
    /// <summary>
    /// Top is the current foundation rank. Mask has one bit per cleared column, and Cleared counts
    /// them.
    /// </summary>
    public int Top,TopCard,Mask,Cleared;
    public readonly int[] Cards=new int[7];
    /// <summary>
    /// Row 4 of each column holds the playable card, and rows 0-3 are filler.
    /// </summary>
    public readonly int[,] Tableau=new int[7,5];
    public GolfBoard(int seed)
    {
        var random=new System.Random(seed);
        // Start is limited to 4-10 so the run Start±3 stays within ranks 1-13.
        Start=Top=random.Next(4,11);Direction=random.Next(2)==0?-1:1;
        var deck=new List<int>{Start+Direction,Start+2*Direction,Start+3*Direction};
        var spare=new List<int>();
        for(int rank=1;rank<=13;rank++)
            if(Direction>0?rank<Start-1||rank>Start+4:rank<Start-4||rank>Start+1)spare.Add(rank);
        // Draws four distinct spares. At least seven candidates always remain, so the pick never
        // runs out.
        for(int i=0;i<4;i++){int index=random.Next(spare.Count);deck.Add(spare[index]);spare.RemoveAt(index);}
        for(int i=6;i>0;i--){int j=random.Next(i+1);(deck[i],deck[j])=(deck[j],deck[i]);}
        // Each rank gets a random suit. The ranks are distinct, so the seven cards are distinct.
        for(int i=0;i<7;i++)Cards[i]=deck[i]+13*random.Next(4);
        TopCard=Start+13*random.Next(4);
        var rest=new List<int>();
        // The 44 cards not yet used. The first 28 after shuffling fill rows 0-3.
        for(int card=1;card<=52;card++)if(card!=TopCard&&Array.IndexOf(Cards,card)<0)rest.Add(card);
        for(int i=rest.Count-1;i>0;i--){int j=random.Next(i+1);(rest[i],rest[j])=(rest[j],rest[i]);}
        int next=0;
        for(int c=0;c<7;c++)for(int r=0;r<5;r++)Tableau[c,r]=r==4?Cards[c]:rest[next++];
    }
    /// <summary>
    /// Maps cards 1-52 to ranks 1-13. For example, 27 gives 1 and 52 gives 13.
    /// </summary>
    public static int Rank(int card)=>(card-1)%13+1;
    /// <summary>
    /// Out-of-range or already cleared indexes are ignored. Ranks must differ by exactly one with
    /// no king-ace wrap, so the run has to be played in order.
    /// </summary>
    public int Click(int index)
    {
        if(index<0||index>=7||(Mask&(1<<index))!=0)return 0;
        int rank=Rank(Cards[index]);
        if(Math.Abs(rank-Top)!=1)return -1;
        Top=rank;TopCard=Cards[index];Mask|=1<<index;
        return ++Cleared==3?1:0;
    }
}
/// <summary>
/// The seed decides whether hitting (choice 0) or standing (choice 1) wins, then builds the hands
/// and the next card to fit.
/// </summary>
public sealed class BlackjackBoard
{
    public readonly int Dealer,Player,Next;
    public readonly int[] DealerCards,PlayerCards;
    public BlackjackBoard(int seed)
    {
        var random=new System.Random(seed);
        // When dealer is true, the dealer has 17-20 and the player 12-16, and the next card makes
        // exactly 21. For example, 19 vs 14 with a 7 next means hitting wins. Otherwise the dealer
        // has 17-19, the player beats the dealer by up to 20, and the next card busts a hit, so
        // standing wins.
        bool dealer=random.Next(2)==0;
        Dealer=dealer?random.Next(17,21):random.Next(17,20);
        Player=dealer?random.Next(12,17):random.Next(Dealer+1,21);
        int draw=dealer?21-Player:random.Next(22-Player,11);var used=new HashSet<int>();
        // Rank 10 draws any card from 10 to king. Each draw repeats until it gets an unused card,
        // and an ace is never requested.
        int Take(int rank){int card;do card=(rank==10?random.Next(10,14):rank)+13*random.Next(4);while(!used.Add(card));return card;}
        DealerCards=new[]{Take(10),Take(Dealer-10)};
        PlayerCards=new[]{Take(10),Take(Player-10)};
        Next=Take(draw);
    }
    public int Click(int choice)
    {
        if(choice<0||choice>1)return 0;
        // Caps face cards at 10.
        int total=Player+(choice==0?Math.Min(10,GolfBoard.Rank(Next)):0);
        // A tie with the dealer counts as a loss.
        return total>21||total<=Dealer?-1:1;
    }
}
[BepInDependency("local.ethranet.explorer","0.4.1")]
[BepInDependency("com.bepis.r2api.content_management",BepInDependency.DependencyFlags.HardDependency)]
[BepInDependency("com.bepis.r2api.language",BepInDependency.DependencyFlags.HardDependency)]
[BepInDependency("com.bepis.r2api.prefab",BepInDependency.DependencyFlags.HardDependency)]
[BepInPlugin("local.micro.survivor","MICRO","0.3.2")]
[NetworkCompatibility(CompatibilityLevel.EveryoneMustHaveMod,VersionStrictness.EveryoneNeedSameModVersion)]
public sealed class Plugin:BaseUnityPlugin
{
    public const string Guid="local.micro.survivor",Version="0.3.2";
    /// <summary>
    /// Blocks Update ticks and disposal until Loaded has run.
    /// </summary>
    bool ready;
    internal static Material Ghost;
    internal static SkillDef Clickgun,Puncher;
    void Awake()
    {
        ContentManager.collectContentPackProviders+=Provider;
        RoR2Application.onLoad+=Loaded;
    }
    void Provider(ContentManager.AddContentPackProviderDelegate add){add(new MicroContent());}
    /// <summary>
    /// Loads authored content before the subsystems install, then ticks the network once straight
    /// away.
    /// </summary>
    void Loaded()
    {
        ready=true;
        AuthoredContent.Load(message=>Logger.LogInfo(message));
        MicroNetwork.Tick();
        MicroView.Install();
        DigitalWeapons.Install();
        MicroEquipment.Install();
        ScrollHooks.Install();
        Logger.LogInfo("MICRO ready; native MUL-T body, no Integrity or automatic encounter cycle.");
    }
    void Update(){if(ready){MicroNetwork.Tick();MicroView.Tick();}}
    void OnDestroy()
    {
        ContentManager.collectContentPackProviders-=Provider;
        RoR2Application.onLoad-=Loaded;
        if(ready){MicroNetwork.Dispose();MicroView.Dispose();DigitalWeapons.Dispose();MicroEquipment.Dispose();ScrollHooks.Dispose();}
    }
    /// <summary>
    /// Called with the source body prefab and its SurvivorDef. It fills the given pack with the new
    /// body, skills, families, display and survivor.
    /// </summary>
    internal static void Build(GameObject source,SurvivorDef native,ContentPack pack)
    {
        var body=PrefabAPI.InstantiateClone(source,"MICROBody");
        body.AddComponent<MicroController>();
        var identity=body.GetComponent<CharacterBody>();
        identity.baseNameToken="MICRO_NAME";identity.subtitleNameToken="MICRO_SUBTITLE";identity.portraitIcon=Ethranet.ComputerIcon.texture;
        var locator=body.GetComponent<SkillLocator>();var nativeLocator=source.GetComponent<SkillLocator>();
        // Gathers every SkillDef from all of the source's skill slots and drops nulls. Find
        // returns the first def whose state type matches and throws if none does.
        var weapons=source.GetComponents<GenericSkill>().SelectMany(s=>s.skillFamily.variants).Select(v=>v.skillDef).Where(s=>s).ToArray();
        SkillDef Find(Type type)=>weapons.First(s=>s.activationState.stateType==type);
        // Clones the given def under a new name. The machine name decides which EntityStateMachine
        // runs the skill.
        SkillDef Weapon(SkillDef original,string name,string token,string machine)
        {
            var definition=UnityEngine.Object.Instantiate(original);
            definition.name=definition.skillName=name;definition.skillNameToken=token;definition.skillDescriptionToken=token+"_DESC";definition.activationStateMachineName=machine;definition.baseMaxStock=original.baseMaxStock;
            pack.skillDefs.Add(definition);return definition;
        }
        // Replaces the slot's family by writing the private _skillFamily field through reflection.
        void Family(GenericSkill slot,string name,SkillDef[] definitions)
        {
            var family=ScriptableObject.CreateInstance<SkillFamily>();family.name=name;family.variants=definitions.Select(definition=>new SkillFamily.Variant{skillDef=definition}).ToArray();
            typeof(GenericSkill).GetField("_skillFamily",BindingFlags.Instance|BindingFlags.NonPublic).SetValue(slot,family);pack.skillFamilies.Add(family);
        }
        // stockToConsume and baseRechargeInterval are both 0, so activating this def spends no
        // stock here.
        SkillDef Utility()
        {
            var skill=ScriptableObject.CreateInstance<MicroBrowseSkillDef>();
            skill.name=skill.skillName="MICROBrowse";skill.skillNameToken="MICRO_BROWSE";skill.skillDescriptionToken="MICRO_BROWSE_DESC";skill.icon=Ethranet.ComputerIcon;
            skill.activationState=new SerializableEntityStateType(typeof(BrowseState));skill.activationStateMachineName="Weapon";skill.baseMaxStock=1;skill.requiredStock=1;skill.stockToConsume=0;skill.baseRechargeInterval=0;skill.cancelSprintingOnActivation=false;skill.interruptPriority=InterruptPriority.Skill;skill.mustKeyPress=true;
            return skill;
        }
        var nativeClickgun=Find(typeof(EntityStates.Toolbot.FireNailgun));var nativePuncher=Find(typeof(EntityStates.Toolbot.FireSpear));
        Clickgun=Weapon(nativeClickgun,"MICROAutoClickgun","MICRO_CLICKGUN","Weapon");
        Puncher=Weapon(nativePuncher,"MICROToolbarPuncher","MICRO_PUNCHER","Weapon");
        // These copies run on their own machine so they can fire alongside the primary. Puncher is
        // listed first in the secondary family, so it is the default there.
        var secondaryClickgun=Weapon(nativeClickgun,"MICROSecondaryAutoClickgun","MICRO_CLICKGUN","MICROSecondaryWeapon");
        var secondaryPuncher=Weapon(nativePuncher,"MICROSecondaryToolbarPuncher","MICRO_PUNCHER","MICROSecondaryWeapon");
        Family(locator.primary,"MICROPrimary",new[]{Clickgun,Puncher});
        Family(locator.secondary,"MICROSecondary",new[]{secondaryPuncher,secondaryClickgun});
        // Removes every GenericSkill that is not one of the four locator slots.
        foreach(var skill in body.GetComponents<GenericSkill>())
            if(skill!=locator.primary&&skill!=locator.secondary&&skill!=locator.utility&&skill!=locator.special)UnityEngine.Object.DestroyImmediate(skill);
        // Any machine whose initial or main state name contains ToolbotStance uses MicroStance for
        // both states.
        foreach(var machine in body.GetComponents<EntityStateMachine>())
            if(machine.initialStateType.stateType?.FullName?.Contains("ToolbotStance")==true||machine.mainStateType.stateType?.FullName?.Contains("ToolbotStance")==true)
            {machine.initialStateType=new SerializableEntityStateType(typeof(MicroStance));machine.mainStateType=machine.initialStateType;}
        var secondaryMachine=body.AddComponent<EntityStateMachine>();
        secondaryMachine.customName="MICROSecondaryWeapon";secondaryMachine.initialStateType=new SerializableEntityStateType(typeof(EntityStates.Idle));secondaryMachine.mainStateType=secondaryMachine.initialStateType;
        // Appends the new machine to the NetworkStateMachine's private stateMachines array so it
        // is handled together with the existing ones.
        var network=body.GetComponent<NetworkStateMachine>();
        var stateField=typeof(NetworkStateMachine).GetField("stateMachines",BindingFlags.Instance|BindingFlags.NonPublic|BindingFlags.Public);
        var machines=(EntityStateMachine[])stateField.GetValue(network);
        stateField.SetValue(network,machines.Concat(new[]{secondaryMachine}).ToArray());
        var utility=Utility();
        var scroll=ScriptableObject.CreateInstance<MicroScrollSkillDef>();
        scroll.icon=utility.icon;scroll.requiredStock=scroll.baseMaxStock=1;scroll.mustKeyPress=true;scroll.interruptPriority=InterruptPriority.Skill;
        scroll.name=scroll.skillName="MICROScroll";scroll.skillNameToken="MICRO_SCROLL";scroll.skillDescriptionToken="MICRO_SCROLL_DESC";
        scroll.activationState=new SerializableEntityStateType(typeof(ScrollState));scroll.activationStateMachineName="Body";
        // The 6-second cooldown starts when the scroll state ends.
        scroll.stockToConsume=1;scroll.baseRechargeInterval=6;scroll.beginSkillCooldownOnSkillEnd=true;scroll.isCombatSkill=true;
        // The browse def is added to the pack here because Utility() does not add it itself.
        pack.skillDefs.Add(scroll,utility);
        Family(locator.utility,"MICROUtility",new SkillDef[]{scroll});
        var attack=ScriptableObject.CreateInstance<MicroAttackSkillDef>();
        attack.icon=scroll.icon;attack.activationStateMachineName="Weapon";attack.baseMaxStock=1;attack.requiredStock=1;attack.interruptPriority=InterruptPriority.Skill;attack.mustKeyPress=true;
        attack.name=attack.skillName="MICROMicrogameAttack";attack.skillNameToken="MICRO_ATTACK";attack.skillDescriptionToken="MICRO_ATTACK_DESC";
        attack.activationState=new SerializableEntityStateType(typeof(AttackState));attack.stockToConsume=1;attack.baseRechargeInterval=MicroRules.AttackCooldown;attack.isCombatSkill=true;pack.skillDefs.Add(attack);
        // Attack is the default special and browse is the alternative variant.
        Family(locator.special,"MICROSpecial",new SkillDef[]{attack,utility});
        locator.passiveSkill.enabled=true;locator.passiveSkill.skillNameToken="MICRO_BUILTIN";locator.passiveSkill.skillDescriptionToken="MICRO_BUILTIN_DESC";locator.passiveSkill.icon=Ethranet.ComputerIcon;
        MicroModel.Build(body.GetComponent<ModelLocator>().modelTransform.gameObject,Ghost);
        // The third argument, false, stops PrefabAPI from registering the display clone as a
        // network prefab.
        var display=PrefabAPI.InstantiateClone(native.displayPrefab,"MICRODisplay",false);MicroModel.Build(display,Ghost);display.AddComponent<MicroLobbyDrop>();
        // Copies the source SurvivorDef. Clearing unlockableDef means no unlock is required.
        var survivor=UnityEngine.Object.Instantiate(native);
        survivor.name=survivor.cachedName="MICRO";survivor.bodyPrefab=body;survivor.displayPrefab=display;survivor.displayNameToken="MICRO_NAME";survivor.descriptionToken="MICRO_DESC";survivor.outroFlavorToken="MICRO_OUTRO";survivor.mainEndingEscapeFailureFlavorToken="MICRO_OUTRO";survivor.desiredSortPosition=74;survivor.unlockableDef=null;survivor.primaryColor=new Color(.7f,.3f,.9f);
        LanguageAPI.Add("MICRO_NAME","MICRO");LanguageAPI.Add("MICRO_SUBTITLE","THE DESKTOP SURVIVOR");
        LanguageAPI.Add("MICRO_DESC","A walking desktop with MUL-T's weapons.\nBrowse the stage, visit Ethranet, or challenge an enemy to a microgame.");
        LanguageAPI.Add("MICRO_OUTRO","...and so it left, with all tabs restored.");
        LanguageAPI.Add("MICRO_CLICKGUN","AUTO-CLICKGUN");LanguageAPI.Add("MICRO_CLICKGUN_DESC","Rapidly fire cursors for <style=cIsDamage>35% damage</style>.");
        LanguageAPI.Add("MICRO_PUNCHER","TOOLBAR PUNCHER");LanguageAPI.Add("MICRO_PUNCHER_DESC","Fire a piercing toolbar that deals <style=cIsDamage>600% damage</style>.");
        LanguageAPI.Add("MICRO_BUILTIN","BUILT-IN DESKTOP");LanguageAPI.Add("MICRO_BUILTIN_DESC","Start with a permanent Desktop Coupler and a Portable Computer in its extra equipment set. Hold interact and press equipment to switch.");
        LanguageAPI.Add("MICRO_SCROLL","SCROLL");LanguageAPI.Add("MICRO_SCROLL_DESC","Rapidly scroll forward, leaving cursors that deal <style=cIsDamage>35% damage</style> and apply your cursor effect. Passing through enemies extends the duration by <style=cIsUtility>0.5s</style>, once per enemy.");
        LanguageAPI.Add("MICRO_BROWSE","BROWSE");LanguageAPI.Add("MICRO_BROWSE_DESC","Browse stage interactables and teleport nearby. Items and movement are disabled while browsing. 15s cooldown after teleporting.");
        LanguageAPI.Add("MICRO_ATTACK","MICRO-GAME");LanguageAPI.Add("MICRO_ATTACK_DESC","Challenge your target to one microgame. Success defeats a normal enemy or deals 20% of a boss's maximum health before armor. Failure deals no damage. This attack triggers no item attacks. 30s cooldown.");
        // The custom state types are registered so the game can resolve them by type.
        pack.bodyPrefabs.Add(body);pack.survivorDefs.Add(survivor);pack.entityStateTypes.Add(typeof(BrowseState),typeof(AttackState),typeof(MicroStance),typeof(ScrollState));
        DigitalWeapons.Build(pack);
        MicroEquipment.Build(pack);
    }
}
/// <summary>
/// Runs for a single entry. The server opens the menu directly, a client with authority sends Open
/// instead, and then authority returns the machine to its main state.
/// </summary>
public sealed class BrowseState:BaseSkillState
{
    public override void OnEnter()
    {
        base.OnEnter();
        var controller=GetComponent<MicroController>();
        if(NetworkServer.active)controller.OpenMenu();
        else if(isAuthority)MicroNetwork.Send(controller,(int)MicroAction.Open);
        if(isAuthority)outer.SetNextStateToMain();
    }
}
/// <summary>
/// Follows the same pattern as BrowseState, using BeginAttack on the server and the Attack action
/// on a client with authority.
/// </summary>
public sealed class AttackState:BaseSkillState
{
    public override void OnEnter()
    {
        base.OnEnter();
        var controller=GetComponent<MicroController>();
        if(NetworkServer.active)controller.BeginAttack();
        else if(isAuthority)MicroNetwork.Send(controller,(int)MicroAction.Attack);
        if(isAuthority)outer.SetNextStateToMain();
    }
}
}
