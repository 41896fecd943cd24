/*
 * Runs a per-character ability on the server with two modes: a browse mode that lists the active
 * interactables in the scene in pages and teleports the body next to the chosen one, and an attack
 * mode that picks an aimed enemy, starts a timed microgame and damages that enemy if the game is
 * won. Client actions arrive through Accept, which routes them by the current Phase, while
 * FixedUpdate advances phases on timers and steps the game. OnSerialize sends a snapshot holding
 * the current page of labels plus the game seed, settings and each recorded input with its tick.
 * OnDeserialize rebuilds the session from that seed and replays the inputs tick by tick, so
 * clients rebuild game state instead of receiving it whole. Round is bumped as phases start or end
 * and is checked against the round a client action carries.
 */
using System;
using System.Collections.Generic;
using EthranetExplorer;
using RoR2;
using UnityEngine;
using UnityEngine.Networking;
using UnityEngine.SceneManagement;

namespace Micro {
public sealed class MicroController : NetworkBehaviour {
	internal CharacterBody Body;
	internal MicroPhase Phase;
	internal uint Round;
	private readonly MicrogameDeck deck = new MicrogameDeck(Environment.TickCount);
	/// <summary>
	/// Absolute Time.fixedTime deadlines: stageReady and attackReady gate reuse of each mode,
	/// phaseAt ends the prompt and result phases, syncAt paces the periodic resend, and inputAt
	/// throttles game input.
	/// </summary>
	private float stageReady, attackReady, phaseAt, syncAt, inputAt;
	internal GameSession Game;
	internal float StageCooldown;
	internal string Status = "";
	/// <summary>
	/// Recorded game inputs as (game tick, action), capped at 512 in Accept and sent whole in each
	/// snapshot so clients can replay them.
	/// </summary>
	private readonly List<(int, int)> inputs = new List<(int, int)>();
	/// <summary>
	/// Interactables found by BuildStage with their display labels, sorted by label; the Keys on a
	/// page index into this list.
	/// </summary>
	private readonly List<(MonoBehaviour, string)> stage = new List<(MonoBehaviour, string)>();
	private CharacterBody target;
	internal string[] Labels = Array.Empty<string>();
	internal int[] Keys = Array.Empty<int>();
	internal Vector3[] PreviewPoints = Array.Empty<Vector3>();
	private Vector3 utilityOrigin;
	private Quaternion utilityRotation;
	private int utilityScene;
	private bool utilityProtected;
	private float equipmentAt;
	internal bool Scrolling;
	internal Vector3 ScrollVelocity;
	internal int Page, Pages;
	internal bool Browsing { get { return Phase == MicroPhase.Stage || Phase == MicroPhase.Menu; } }
	/// <summary>
	/// Without active protection this returns at once, so it can be called more than once. With
	/// restore set, the body goes back to the saved position and rotation only while the run is
	/// live and not over, the scene is the one the menu opened in, and the body is alive; otherwise
	/// protection is just dropped.
	/// </summary>
	private void EndUtility(bool restore) {
		if(!utilityProtected) return;
		if(restore && RoR2.Run.instance && !RoR2.Run.instance.isGameOverServer && Body && utilityScene == SceneManager.GetActiveScene().handle && Body.healthComponent.alive) {
			TeleportHelper.TeleportGameObject(Body.gameObject, utilityOrigin);
			Body.gameObject.transform.rotation = utilityRotation;
			if(Body.characterMotor) Body.characterMotor.velocity = Vector3.zero;
		}
		Ethranet.SetUtilityProtection(Body, false);
		utilityProtected=false;
	}
	void OnDisable(){ EndUtility(true); }
	void Awake() { Body = GetComponent<CharacterBody>(); }
	internal bool Busy { get { return Phase != MicroPhase.None; } }
	/// <summary>
	/// Returns the first living enemy from a search within 300 units and 12 degrees of the aim ray
	/// with line of sight, sorted by angle so the one nearest the crosshair is checked first.
	/// Returns null if the body lacks input or team components or nothing qualifies.
	/// </summary>
	internal static CharacterBody AimTarget(CharacterBody body) {
		if(!body || !body.inputBank || !body.teamComponent) return null;
		var s = new BullseyeSearch { searchOrigin = body.inputBank.aimOrigin, searchDirection = body.inputBank.aimDirection, maxDistanceFilter = 300f,
			maxAngleFilter = 12f, filterByLoS = true, teamMaskFilter = TeamMask.GetEnemyTeams(body.teamComponent.teamIndex),
			sortMode = BullseyeSearch.SortMode.Angle };
		s.RefreshCandidates();
		foreach(var hit in s.GetResults()) {
			var other = hit && hit.healthComponent ? hit.healthComponent.body : null;
			if(other && other.healthComponent.alive) return other;
		}
		return null;
	}
	/// <summary>
	/// Position, rotation and scene are saved before protection starts so EndUtility can return the
	/// body there if the menu is closed without a pick.
	/// </summary>
	internal void OpenMenu() {
		if(!NetworkServer.active || !(Body.skillLocator.special.skillDef is MicroBrowseSkillDef) || !Body.healthComponent.alive ||
			Busy || Ethranet.IsBrowsing(Body) || Time.fixedTime < stageReady) return;
		utilityOrigin=Body.gameObject.transform.position; utilityRotation=Body.gameObject.transform.rotation;
		utilityScene = SceneManager.GetActiveScene().handle;
		utilityProtected=true; Ethranet.SetUtilityProtection(Body, true);
		Round++; BuildStage(); Phase = MicroPhase.Stage; Sync();
	}
	internal void BeginAttack() {
		if(!NetworkServer.active || !(Body.skillLocator.special.skillDef is MicroAttackSkillDef) || !Body.healthComponent.alive ||
			Busy || Ethranet.IsBrowsing(Body) || Time.fixedTime < attackReady) return;
		var foe = AimTarget(Body);
		if(!foe) return;
		target = foe;
		// The recharge is charged as soon as a target is found, before the game is played, so a
		// lost game still costs the cooldown.
		attackReady = Time.fixedTime + Body.skillLocator.special.CalculateFinalRechargeInterval();
		Round++; inputs.Clear();
		var kind = deck.Next(null);
		// Survive kinds run for their base time at a difficulty-scaled speed; other kinds keep
		// speed 1 and get a scaled limit from PuzzleSeconds. Base time is 7 seconds for the listed
		// kinds and Tetris, 9 for Pinball and 4.5 otherwise, unless an authored entry supplies
		// both seconds and mode.
		bool survive = kind == MicrogameKind.SkiFree || kind == MicrogameKind.Tetris || kind == MicrogameKind.Pinball;
		float baseSeconds = kind == MicrogameKind.Minesweeper || kind == MicrogameKind.Rodent || kind == MicrogameKind.Golf ||
			kind == MicrogameKind.Paint || kind == MicrogameKind.SkiFree || kind == MicrogameKind.Chips ? 7f :
			kind == MicrogameKind.Tetris ? 7f : kind == MicrogameKind.Pinball ? 9f : 4.5f;
		int diff = RoR2.Run.instance ? (int)RoR2.Run.instance.selectedDifficulty : 1;
		int tier=DifficultyRules.NamedTier(RoR2.Run.instance ? RoR2.Run.instance.ambientLevel : 1f,3f);
		var author=AuthoredCatalog.Game((byte)kind);
		if(author != null) { baseSeconds=author.seconds; survive=author.mode=="survive"; }
		var shared = DifficultyRules.PuzzleSeconds(baseSeconds, diff, tier);
		// The seed mixes the round with the network id in unsigned arithmetic before the cast;
		// Round 3 and netId 10 give 3*7919+10 = 23767. A 1.15 second Prompt phase comes before
		// input is taken.
		Game = new GameSession(kind, (int)(Round * 7919u + netId.Value),
			survive ? baseSeconds : shared, survive ? DifficultyRules.SurvivalSpeed(diff,tier) : 1f);
		Phase = MicroPhase.Prompt; phaseAt = Time.fixedTime + 1.15f; Sync();
	}
	private void Sync() { SetDirtyBit(1u); }
	/// <summary>
	/// Open and Attack are handled before the round check because each starts a new round; every
	/// other action must pass MicroRules.Action against the current Round. Close during a game
	/// finishes it as a loss; otherwise it closes the menu and returns the body.
	/// </summary>
	internal void Accept(uint round, int action) {
		if(!NetworkServer.active || !Body.healthComponent.alive) return;
		if(action == (int)MicroAction.Open) { OpenMenu(); return; }
		if(action == (int)MicroAction.Attack) { BeginAttack(); return; }
		if(!MicroRules.Action(true, Round, round)) return;
		if(action == (int)MicroAction.Close) {
			if(Phase == MicroPhase.Playing || Phase == MicroPhase.Prompt) { Game?.Finish(false); FinishAttack(); }
			else { EndUtility(true); Phase = MicroPhase.None; Round++; Sync(); }
			return;
		}
		if(Phase == MicroPhase.Stage) {
			if(action == (int)MicroAction.PreviousPage) { Page=Math.Max(0,Page-1); PageStage(); Sync(); return; }
			if(action == (int)MicroAction.NextPage) { Page=Math.Min(Pages-1,Page+1); PageStage(); Sync(); return; }
			// Stage picks are encoded as 100 plus a list index, so action 105 selects stage[5]. A
			// destroyed or inactive entry rebuilds the list instead of teleporting.
			int i = action - 100;
			if(i < 0 || i >= stage.Count || Time.fixedTime < stageReady) return;
			var entry = stage[i].Item1;
			if(!entry || !entry.gameObject.activeInHierarchy) { BuildStage(); Sync(); return; }
			if(!TryDestination(entry.transform.position, out var point)) { Status="NO SAFE LANDING POINT NEAR THIS OBJECT"; Sync(); return; }
			TeleportHelper.TeleportBody(Body, point);
			if(Body.characterMotor) Body.characterMotor.velocity = Vector3.zero;
			// Protection is dropped without restoring because the body already stands at the
			// chosen landing point; the teleport cooldown starts here.
			EndUtility(false);
			stageReady = Time.fixedTime + MicroRules.TeleportCooldown; StageCooldown = MicroRules.TeleportCooldown; Phase = MicroPhase.None; Round++; Sync();
		} else if(Phase == MicroPhase.Playing && Game != null && !Game.GameResolved && inputs.Count < 512 && Time.fixedTime >= inputAt) {
			// Actions below 9900 set a 45 ms gap before the next input is taken, while actions
			// from 9900 up leave none. Each input is stored with the tick it landed on so replay
			// on clients lines up.
			inputAt = Time.fixedTime + (action < 9900 ? 0.045f : 0f);
			inputs.Add((Game.Tick, action));
			Game.Click(action);
			Sync();
		}
	}
	/// <summary>
	/// Probes two rings of 12 points 30 degrees apart, first at radius+2 then radius+4 (2.5 and 4.5
	/// at the 0.5 minimum radius), casting down from 12 units above for up to 40. A hit counts only
	/// on ground whose normal has y above 0.65, with a clear capsule of the body's radius above it;
	/// the point is lifted 0.15.
	/// </summary>
	bool TryDestination(Vector3 center, out Vector3 point) {
		float radius=Mathf.Max(0.5f,Body.radius);
		for(int r=0;r<24;r++){
			float a=(r%12)*Mathf.PI/6f;
			if(Physics.Raycast(center+new Vector3(Mathf.Sin(a),0f,Mathf.Cos(a))*(radius+2f+(r>=12?2:0))+Vector3.up*12f,Vector3.down,out var hit,40f,LayerIndex.world.mask,QueryTriggerInteraction.Ignore)&&hit.normal.y>.65f&&!Physics.CheckCapsule(hit.point+Vector3.up*(radius+.2f),hit.point+Vector3.up*(radius+1.5f),radius,LayerIndex.world.mask,QueryTriggerInteraction.Ignore)){
				point=hit.point+Vector3.up*.15f; return true;
			}
		}
		point=default; return false;
	}
	void BuildStage() {
		// Each GameObject is listed once even if several interactable components sit on it. The
		// label starts as the object name without "(Clone)", is replaced by the purchase token
		// text, then by the display name provider, and is cut to 150 characters.
		Status=""; stage.Clear(); var seen = new HashSet<GameObject>();
		foreach(var mb in FindObjectsOfType<MonoBehaviour>())
			if(mb is IInteractable && mb.gameObject.activeInHierarchy && seen.Add(mb.gameObject)) {
				string label=mb.gameObject.name.Replace("(Clone)",""); var purchase=mb.GetComponent<PurchaseInteraction>();
				if(purchase && !string.IsNullOrEmpty(purchase.displayNameToken)) label=Language.GetString(purchase.displayNameToken);
				var provider=mb.GetComponent<GenericDisplayNameProvider>();
				if(provider && !string.IsNullOrEmpty(provider.displayToken)) label=provider.GetDisplayName();
				if(label.Length>150) label=label.Substring(0,150);
				stage.Add((mb, label));
			}
		stage.Sort((a,b)=>string.Compare(a.Item2,b.Item2,StringComparison.OrdinalIgnoreCase));
		Page=0; PageStage();
	}
	void PageStage() {
		// Page is clamped after Pages is recomputed, so a shrunken list cannot leave it past the
		// end. Keys hold the list index, so with a page size of 10 page 2 starts at index 20; a
		// destroyed entry previews at utilityOrigin.
		Pages=MicroRules.StagePages(stage.Count); Page=Math.Max(0,Math.Min(Page,Pages-1));
		int count=MicroRules.StagePageLength(stage.Count,Page);
		Labels=new string[count]; Keys=new int[count]; PreviewPoints=new Vector3[count];
		for(int i=0;i<count;i++){Keys[i]=Page*MicroRules.StagePageSize+i;Labels[i]=stage[Keys[i]].Item2;PreviewPoints[i]=stage[Keys[i]].Item1?stage[Keys[i]].Item1.transform.position:utilityOrigin;}
	}
	void FixedUpdate() {
		if(!NetworkServer.active) return;
		// Leaving the run or changing scene ends protection without moving the body and resets any
		// phase.
		if(utilityProtected&&(!RoR2.Run.instance||utilityScene!=SceneManager.GetActiveScene().handle)) {
			EndUtility(false);
			Phase=MicroPhase.None;Round++;Sync();
		}
		// A dead body drops protection and any active phase, and nothing else runs that tick.
		if(!Body.healthComponent.alive) {
			EndUtility(false);
			if(Busy) { Phase = MicroPhase.None; Round++; Sync(); }
			return;
		}
		if(Time.fixedTime >= equipmentAt) { equipmentAt = Time.fixedTime + .25f; MicroEquipment.Ensure(Body); }
		// Clients are told when the stage cooldown runs out.
		if(StageCooldown > 0f && stageReady <= Time.fixedTime) Sync();
		StageCooldown = Mathf.Max(0f, stageReady - Time.fixedTime);
		// Prompt becomes Playing at phaseAt, a resolved game finishes half a second after its
		// result, and Success or Failure clear to None 1.2 seconds after FinishAttack.
		if(Phase == MicroPhase.Prompt && Time.fixedTime >= phaseAt) { Phase = MicroPhase.Playing; Sync(); }
		if(Phase == MicroPhase.Playing && Game != null) {
			Game.Step();
			if(Game.GameResolved && Game.ResultAge >= .5f) FinishAttack();
		} else if((Phase == MicroPhase.Success || Phase == MicroPhase.Failure) && Time.fixedTime >= phaseAt) {
			Phase = MicroPhase.None; Round++; Sync();
		}
		// While busy, a snapshot goes out at least every 0.1 seconds even with no other change.
		if(Time.fixedTime >= syncAt) { syncAt = Time.fixedTime + .1f; if(Busy) Sync(); }
	}
	/// <summary>
	/// Damage lands only on a win against a target still alive and on an enemy team. Bosses and
	/// champions take generic damage, others bypass armor and one-shot protection, with proc
	/// coefficient 0 inside an ItemAttackScope for the body.
	/// </summary>
	void FinishAttack() {
		if(Game == null) return;
		bool win = Game.Won;
		Phase = win ? MicroPhase.Success : MicroPhase.Failure; phaseAt = Time.fixedTime + 1.2f;
		if(win && target && target.healthComponent.alive && TeamManager.IsTeamEnemy(Body.teamComponent.teamIndex, target.teamComponent.teamIndex)) {
			bool boss = target.isBoss || target.isChampion;
			var info = new DamageInfo { attacker = Body.gameObject, inflictor = Body.gameObject,
				damage = MicroRules.Damage(target.healthComponent.fullCombinedHealth, boss), procCoefficient = 0f, crit = false,
				position = target.corePosition, damageType = boss ? DamageType.Generic : DamageType.BypassArmor | DamageType.BypassOneShotProtection };
			using(new ItemAttackScope(Body)) target.healthComponent.TakeDamage(info);
		}
		target = null; Sync();
	}
	/// <summary>
	/// Field order must match OnDeserialize exactly. The label count is written as a byte, and the
	/// reader rejects pages longer than StagePageSize.
	/// </summary>
	public override bool OnSerialize(NetworkWriter w, bool initial) {
		w.Write((byte)Phase); w.Write(Round); w.Write(StageCooldown); w.Write(Status);
		w.Write(Page);w.Write(Pages);w.Write((byte)Labels.Length);for(int i=0;i<Labels.Length;i++){w.Write(Keys[i]);w.Write(Labels[i]);w.Write(PreviewPoints[i]);}
		w.Write(Game != null);
		if(Game != null) {
			w.Write((byte)Game.Kind); w.Write(Game.GameSeed); w.Write(Game.Duration); w.Write(Game.GameSpeed);
			w.Write(Game.Tick);
			w.Write((ushort)inputs.Count);foreach(var input in inputs){w.Write(input.Item1);w.Write(input.Item2);}
			w.Write(Game.GameResolved); w.Write(Game.Won);
		}
		return true;
	}
	public override void OnDeserialize(NetworkReader r, bool initial) {
		Phase = (MicroPhase)r.ReadByte(); Round = r.ReadUInt32(); StageCooldown = r.ReadSingle(); Status = r.ReadString();
		// Snapshot values are checked before use: page size, finite preview points, end tick
		// within 5000, at most 512 inputs, a kind in Microgames.Active, and input ticks that never
		// go backwards or past the end; any failure throws.
		Page=r.ReadInt32();Pages=r.ReadInt32();int count=r.ReadByte();if(count>MicroRules.StagePageSize)throw new InvalidOperationException("Oversized stage page");
		Keys=new int[count];Labels=new string[count];PreviewPoints=new Vector3[count];
		for(int i=0;i<count;i++){Keys[i]=r.ReadInt32();Labels[i]=r.ReadString();PreviewPoints[i]=r.ReadVector3();var p=PreviewPoints[i];if(float.IsNaN(p.x)||float.IsInfinity(p.x)||float.IsNaN(p.y)||float.IsInfinity(p.y)||float.IsNaN(p.z)||float.IsInfinity(p.z))throw new InvalidOperationException("Invalid stage preview position");}
		if(!r.ReadBoolean()){Game=null;return;}
		var kind=(MicrogameKind)r.ReadByte();int seed=r.ReadInt32();float seconds=r.ReadSingle(),speed=r.ReadSingle();int end=r.ReadInt32();int n=r.ReadUInt16();
		if(end<0||end>5000||n>512||!Array.Exists(Microgames.Active,g=>g==kind))throw new InvalidOperationException("Invalid microgame snapshot");
		// The session is rebuilt from seed, duration and speed, stepped to each input's tick and
		// given the click, then stepped to the server's tick. If the server reports the game over
		// but the replay has not resolved, it is finished with the server's result.
		Game = new GameSession(kind, seed, seconds, speed); int prior=0;
		for(int i=0;i<n;i++){int tick=r.ReadInt32(),act=r.ReadInt32();if(tick<prior||tick>end)throw new InvalidOperationException("Invalid microgame timeline");while(Game.Tick<tick)Game.Step();Game.Click(act);prior=tick;}
		while(Game.Tick<end)Game.Step();
		bool ended=r.ReadBoolean();bool won=r.ReadBoolean();if(ended&&!Game.GameResolved)Game.Finish(won);
	}
	public MicroController() { }
}
}
