/*
 * Resolves cursor weapon attacks on the server. The owning client or host builds a CursorAttack in
 * Request, Receive and Accept check the sender and the attacker's state, and Hit turns an accepted
 * shot into damage and per-kind side effects. Per-owner dictionaries hold the rate allowance, shot
 * counters, target streaks and delayed hits; Tick clears them when the run changes and ResolveBusy
 * prunes dead entries. A CursorWorld object flushes delayed hits every fixed step while a server
 * run exists. CursorSuspension zeroes a body's gravity for a short window and restores it
 * afterwards.
 */
using System;
using System.Collections.Generic;
using EntityStates.Toolbot;
using RoR2;
using EthranetExplorer;
using UnityEngine;
using UnityEngine.Networking;

namespace Micro;
internal static class CursorCombat {
 /// <summary>
 /// Message type id used by RegisterHandler, UnregisterHandler and the client Send, so both sides
 /// must agree on it.
 /// </summary>
 const short MessageId = 29212;
 /// <summary>
 /// Reset when the server stops, so Tick registers Receive again on the next host session.
 /// </summary>
 static bool registered;
 static CursorWorld world;
 static Run run;
 static BuffDef busyBuff;
 /// <summary>
 /// Creates a stacking debuff whose count mirrors the queued delayed hits on a target. It must be
 /// in the content pack before RefreshBusy can use its buffIndex.
 /// </summary>
 internal static void Build(RoR2.ContentManagement.ContentPack pack) { busyBuff=ScriptableObject.CreateInstance<BuffDef>(); busyBuff.name="MICROBusyStacks"; busyBuff.canStack=true; busyBuff.isDebuff=true; busyBuff.buffColor=new Color(1,.7f,.1f); busyBuff.iconSprite=CursorCatalog.Profile(1).Icon; pack.buffDefs.Add(new[]{busyBuff}); }
 /// <summary>
 /// Sums queued hits on this target across all owners; e.g. owners with 3 and 2 queued hits give 5
 /// stacks.
 /// </summary>
 static void RefreshBusy(HealthComponent target) { if(!target||!target.body)return; int count=0; foreach(var pending in busy.Values)if(pending.Target==target)foreach(var hit in pending.Hits.Values)count+=hit.Count; target.body.SetBuffCount(busyBuff.buffIndex,count); }
 /// <summary>
 /// Delayed hits from one owner on one target. Hits groups shots with equal damage, crit and proc
 /// into one DamageInfo plus a repeat count.
 /// </summary>
 sealed class Pending { internal CharacterBody Owner; internal HealthComponent Target; internal float Until; internal readonly Dictionary<(float Damage,bool Crit,float Proc),(DamageInfo Info,int Count)> Hits=new(); }
 readonly static Dictionary<(CharacterBody Owner,int Slot),int> fired=new();
 /// <summary>
 /// With a carried cursor, slot 0 uses CursorCarrier over both selected cursors; any other case
 /// uses that slot's own selection.
 /// </summary>
 internal static int Index(CharacterBody owner,int slot) => slot==0&&MacroWeapons.Cursor(owner)?MacroWeapons.CursorCarrier(SelectedIndex(owner,0),SelectedIndex(owner,1)):SelectedIndex(owner,slot);
 /// <summary>
 /// Slot 1 reads Scroll, slot 0 Click, any other slot CursorUtility. With no projectile the id is
 /// "cursor.classic"; an id missing from CursorCatalog.Ids falls back to index 0.
 /// </summary>
 internal static int SelectedIndex(CharacterBody owner,int slot) {
  var master=owner.master;
  var weapon=slot==1?DigitalWeaponKind.Scroll:slot==0?DigitalWeaponKind.Click:DigitalWeaponKind.CursorUtility;
  var id=DigitalProjectiles.Get(master,weapon)?.Id??"cursor.classic"; var i=Array.IndexOf(CursorCatalog.Ids,id.Replace("cursor.",""));return i<0 ? 0 : i;
 }
 /// <summary>
 /// Last update time and remaining shot budget per owner, capped at 128.
 /// </summary>
 readonly static Dictionary<CharacterBody,(float Time,float Allowance)> allowance=new();
 readonly static Dictionary<(CharacterBody Owner,HealthComponent Target,int Slot),int> streaks=new();
 readonly static Dictionary<(CharacterBody Owner,int Slot),HealthComponent> lastTargets=new();
 readonly static Dictionary<(CharacterBody Owner,HealthComponent Target),Pending> busy=new();
 /// <summary>
 /// Clears all per-owner state whenever Run.instance changes. It also keeps handler registration
 /// and the CursorWorld object in step with server state, so it has to keep being called.
 /// </summary>
 internal static void Tick() {
  if(run!=Run.instance){run=Run.instance;busy.Clear();streaks.Clear();lastTargets.Clear();fired.Clear();allowance.Clear();}
  if(NetworkServer.active&&!registered){NetworkServer.RegisterHandler(MessageId,Receive);registered=true;}
  if(!NetworkServer.active)registered=false;
  if(NetworkServer.active&&Run.instance&&!world) world=new GameObject("MICRO cursor world").AddComponent<CursorWorld>();
 }
 /// <summary>
 /// Accept rejects every attack until this predicate is installed. Slot 2 needs the MICRO_SCROLL
 /// utility; slots 0 and 1 need MICRO_CLICKGUN in primary or secondary, or a carried cursor.
 /// </summary>
 internal static void Install() => CursorCatalog.SlotAvailable=(body,slot)=>{if(!body||!body.GetComponent<MicroController>())return false;if(slot==2)return body.skillLocator.utility.skillDef.skillNameToken=="MICRO_SCROLL";return(slot==0?body.skillLocator.primary:body.skillLocator.secondary).skillDef.skillNameToken=="MICRO_CLICKGUN"||slot<2&&MacroWeapons.Cursor(body);};
 internal static void Dispose() { if(registered&&NetworkServer.active)NetworkServer.UnregisterHandler(MessageId);registered=false;if(world)UnityEngine.Object.Destroy(world.gameObject);CursorCatalog.SlotAvailable=null;busy.Clear(); }
 /// <summary>
 /// Each shot rolls 75% to heal 1% of full health; 3 shots at 1000 health heal up to 30.
 /// </summary>
 internal static void Refresh(CharacterBody owner,int shots) { if(NetworkServer.active&&owner&&owner.healthComponent.alive&&!owner.inventory.inventoryDisabled)for(var i=0;i<shots;i++)if(Util.CheckRoll(75,owner.master)) owner.healthComponent.Heal(owner.healthComponent.fullHealth*.01f,default,true); }
 /// <summary>
 /// True on the first call and then every period-th call per owner and slot; period 3 gives true,
 /// false, false, true. A carried cursor uses the slower of the two periods.
 /// </summary>
 internal static bool Shot(CharacterBody owner,int slot){int period=CursorRules.ShotPeriod(Index(owner,slot));if(slot==0&&MacroWeapons.Cursor(owner))period=Math.Max(CursorRules.ShotPeriod(SelectedIndex(owner,0)),CursorRules.ShotPeriod(SelectedIndex(owner,1)));var key=(owner,slot);fired.TryGetValue(key,out var count);fired[key]=count+1;return count%period==0;}
 /// <summary>
 /// The host goes straight to Accept; a client sends the message, and the server repeats every
 /// check in Receive. No target is sent as NetworkInstanceId.Invalid.
 /// </summary>
 internal static void Request(CharacterBody owner,int slot,HealthComponent target,Vector3 origin,Vector3 direction,bool launch=false){if(!owner.hasAuthority&&!NetworkServer.active)return;var msg=new CursorAttack{Run=Run.instance.netId,Body=owner.netId,Target=target&&target.body?target.body.netId:NetworkInstanceId.Invalid,Slot=(byte)slot,Origin=origin,Direction=direction,Launch=launch};if(NetworkServer.active)Accept(owner,msg);else NetworkManager.singleton.client?.Send(MessageId,msg);}
 /// <summary>
 /// Drops messages from another run, and any whose sender is not the connection of the player who
 /// controls the named body.
 /// </summary>
 static void Receive(NetworkMessage message){var msg=message.ReadMessage<CursorAttack>();if(!Run.instance||msg.Run!=Run.instance.netId)return;var owner=Util.FindNetworkObject(msg.Body);var body=owner?owner.GetComponent<CharacterBody>():null;var master=body&&body.master?body.master.GetComponent<PlayerCharacterMasterController>():null;if(!master||!master.networkUser||master.networkUser.connectionToClient!=message.conn)return;Accept(body,msg);}
 static void Accept(CharacterBody owner,CursorAttack msg){
  if(!NetworkServer.active||!msg.Valid()||!owner||!owner.healthComponent.alive||!owner.GetComponent<MicroController>()||owner.GetComponent<MicroController>().Browsing||owner.inventory.inventoryDisabled||msg.Slot>1||msg.Slot==1&&MacroWeapons.Equipped(owner)||CursorCatalog.SlotAvailable?.Invoke(owner,msg.Slot)!=true)return;
  // The budget refills at max(12, attackSpeed×128) per second up to 128, and each accepted shot
  // spends 1. With 0.5 left, 0.02 s later at attack speed 1 it is 0.5+2.56=3.06, so the shot
  // passes and 2.06 remains. Below 1 the shot is dropped, but the time is still stored.
  var now=Time.fixedTime;if(!allowance.TryGetValue(owner,out var spent))spent=(now,128f);var refill=Mathf.Min(128f,spent.Allowance+Mathf.Max(0,now-spent.Time)*Mathf.Max(12f,owner.attackSpeed*128f));if(refill<1){allowance[owner]=(now,refill);return;}allowance[owner]=(now,refill-1);
  // The origin must lie within 10 units of the owner (squared limit 100).
  if((msg.Origin-owner.corePosition).sqrMagnitude>100f)return;var kind=Index(owner,msg.Slot);
  // Launch acts only for kinds 6 and 8; for any other kind the message ends here.
  if(msg.Launch) { switch(kind){case 6:case 8:CursorFlight.Launch(owner,msg.Slot,kind,msg.Origin,msg.Direction.normalized,null);break;} return; }
  // Kinds 6 and 8 act only through Launch.
  if(kind==6||kind==8) return;
  // The target must be a live enemy within 2000 units, or 1,000,000 for kind 10 (squared limits
  // 4e6 and 1e12).
  var hit=Util.FindNetworkObject(msg.Target);var target=hit?hit.GetComponent<HealthComponent>():null;if(!target||!target.alive||!target.body||!ScrollHooks.Enemies(owner,target.body)||(target.body.corePosition-owner.corePosition).sqrMagnitude>(kind==10?1e12f:4e6f))return;
  if(MacroWeapons.HasCursor(owner,msg.Slot,12)&&(target.body.corePosition-msg.Origin).sqrMagnitude>UnityEngine.Mathf.Pow(10f+target.body.radius,2f))return;
  DigitalWeapons.CursorVisual(owner,msg.Origin,kind==12?msg.Origin+UnityEngine.Vector3.ClampMagnitude(target.body.corePosition-msg.Origin,10f):target.body.corePosition,kind);
  // Leaves flame points every 2 units along the path, at most 48; a target 25 units away gives 12
  // points. Each does 17.5% of owner damage times the slot's cursor portion.
  if(kind==4){var d=target.body.corePosition-msg.Origin;for(int i=Mathf.Min(48,Mathf.FloorToInt(d.magnitude/2f)),n=1;n<=i;n++)FlameWake.Leave(owner,msg.Origin+d.normalized*n*2f,owner.damage*.175f*MacroWeapons.CursorPortion(owner,msg.Slot));}
  Hit(owner,target,msg.Slot,target.body.corePosition);}
 /// <summary>
 /// Called each fixed step by CursorWorld. It loops over copies so entries can be removed while
 /// looping. A batch whose owner or target died is discarded. An expired batch is removed and its
 /// stacks updated, then each grouped hit is dealt Count times at the target's current position
 /// until the target dies. If the owner's inventory is disabled, the batch is dropped without
 /// damage.
 /// </summary>
 internal static void ResolveBusy() { foreach(var key in new List<(CharacterBody Owner,HealthComponent Target,int Slot)>(streaks.Keys)) if(!key.Owner||!key.Target||!key.Target.alive) streaks.Remove(key); foreach(var key in new List<(CharacterBody Owner,int Slot)>(lastTargets.Keys))if(!key.Owner)lastTargets.Remove(key);foreach(var key in new List<(CharacterBody Owner,int Slot)>(fired.Keys))if(!key.Owner)fired.Remove(key);foreach(var key in new List<CharacterBody>(allowance.Keys))if(!key)allowance.Remove(key);foreach(var pending in new List<KeyValuePair<(CharacterBody,HealthComponent),Pending>>(busy)) { var p=pending.Value;if(!p.Owner||!p.Target||!p.Target.alive||!p.Owner.healthComponent.alive){busy.Remove(pending.Key);RefreshBusy(p.Target);continue;}if(Time.fixedTime<p.Until)continue;busy.Remove(pending.Key);RefreshBusy(p.Target);if(p.Owner.inventory.inventoryDisabled)continue;foreach(var hit in p.Hits.Values)for(int i=0;i<hit.Count&&p.Target.alive;i++){var info=hit.Info;info.position=p.Target.body.corePosition;Deal(p.Target,info);}} }
 internal static void Hit(CharacterBody owner,HealthComponent target,int slot,Vector3 point,int selectedIndex=-1,bool merged=false,float damageScale=1) {
  // A carried cursor in slot 0 splits the hit: each selected cursor hits once, scaled by
  // MacroRules.Portion, and only once if both are the same. The merged flag stops the recursion.
  if(!NetworkServer.active||!owner||!target||!target.alive||owner.inventory.inventoryDisabled)return;if(slot==0&&MacroWeapons.Cursor(owner)&&!merged){var a=SelectedIndex(owner,0);var b=SelectedIndex(owner,1);var portion=MacroRules.Portion(a,b);Hit(owner,target,slot,point,a,true,portion);if(b!=a)Hit(owner,target,slot,point,b,true,portion);return;}
  // Damage is owner damage × kind coefficient × damageScale.
  var kind=selectedIndex>=0?selectedIndex:Index(owner,slot);var info=new DamageInfo{attacker=owner.gameObject,inflictor=owner.gameObject,damage=owner.damage*CursorRules.DamageCoefficient(kind)*damageScale,crit=Util.CheckRoll(owner.crit,owner.master),procCoefficient=CursorRules.ProcCoefficient(kind,BaseNailgunState.procCoefficient),position=point,damageType=DamageType.Generic};
  if(kind==1) {
    // Each hit resets the timer to 2 s, so the batch lands 2 s after the latest hit. A hit adds 1
    // to its group, or 2 on a 10% roll, and keeps the newest DamageInfo.
    var key=(owner,target); if(!busy.TryGetValue(key,out var pending)) busy[key]=pending=new Pending{Owner=owner,Target=target}; pending.Until=Time.fixedTime+2f; var hitKey=(info.damage,info.crit,info.procCoefficient); pending.Hits.TryGetValue(hitKey,out var existing); pending.Hits[hitKey]=(info,existing.Count+(Util.CheckRoll(10f,owner.master)?2:1)); RefreshBusy(target); return;
  }
  // Rejected damage skips the heal, the streak and all side effects. Switching target removes the
  // old streak, so the first hit on a new target leaves streak 1.
  Deal(target,info);if(info.rejected)return;if(kind==11)Refresh(owner,1);var body=(owner,slot);var pair=(owner,target,slot);if(!lastTargets.TryGetValue(body,out var previous)||previous!=target){if(previous!=null)streaks.Remove((owner,previous,slot));streaks[pair]=0;lastTargets[body]=target;}streaks.TryGetValue(pair,out var streak);streaks[pair]=++streak;
  if(kind==2)CursorDrag.Apply(owner,target,slot==2 ? 3 : 1);
  // Kind 3 makes a radius-6 igniting blast and kind 8 a radius-5 plain blast. The struck target is
  // inside the radius and takes the blast too.
  if(kind==3||kind==8)Explosion(owner,target.body.corePosition,info.damage,kind==3?6:5,kind==3);
  if(kind==4)FlameWake.Leave(owner,point,info.damage*.25f);if(kind==5)Lightning(owner,target,info);
  // Pushes at speed 3 (9 for slot 2) along a random axis with a random sign, then suspends the
  // target.
  if(kind==9){var roll=UnityEngine.Random.Range(0,3);var direction=roll==1?Vector3.up:roll==0?Vector3.right:Vector3.forward;Move(owner,target,direction*(UnityEngine.Random.value<.5f?-3:3)*(slot==2?3:1),true);}
 }
 /// <summary>
 /// Up to four jumps, each to the nearest unhit enemy within 50 units of the last struck point.
 /// Jumps after the first need LightningExtraChance(i). Damage halves per jump: 100 gives 50, 25,
 /// 12.5, 6.25, with the original crit and no proc.
 /// </summary>
 static void Lightning(CharacterBody owner,HealthComponent initial,DamageInfo original) {var hit=new HashSet<HealthComponent>{initial};var origin=initial.body.corePosition;float damage=original.damage;for(int i=0;i<4;i++){if(i>0&&!Util.CheckRoll(CursorRules.LightningExtraChance(i),owner.master))break;HealthComponent next=null;float nearest=float.MaxValue;foreach(var t in Nearby(owner,origin,50f))if(!hit.Contains(t)){float distance=(t.body.corePosition-origin).sqrMagnitude;if(distance<nearest){nearest=distance;next=t;}}if(!next)break;hit.Add(next);damage*=.5f;var info=Info(owner,next,damage,0);info.crit=original.crit;DigitalWeapons.CursorVisual(owner,origin,next.body.corePosition,5);origin=next.body.corePosition;Deal(next,info);}}
 internal static DamageInfo Info(CharacterBody owner,HealthComponent target,float damage,float proc)=>new DamageInfo{attacker=owner.gameObject,inflictor=owner.gameObject,damage=damage,procCoefficient=proc,position=target.body.corePosition,damageType=DamageType.Generic};
 /// <summary>
 /// On-hit events fire only when the damage was not rejected.
 /// </summary>
 internal static void Deal(HealthComponent target,DamageInfo info) { target.TakeDamage(info);if(!info.rejected){GlobalEventManager.instance.OnHitEnemy(info,target.gameObject);GlobalEventManager.instance.OnHitAll(info,target.gameObject);} }
 /// <summary>
 /// Angle filter 180 covers all directions and line of sight is ignored. A body with several
 /// hurtboxes is yielded once.
 /// </summary>
 internal static IEnumerable<HealthComponent> Nearby(CharacterBody owner,Vector3 point,float radius) { var seen=new HashSet<HealthComponent>();var search=new BullseyeSearch{searchOrigin=point,searchDirection=Vector3.up,maxAngleFilter=180,maxDistanceFilter=radius,teamMaskFilter=TeamMask.GetEnemyTeams(owner.teamComponent.teamIndex),filterByLoS=false};search.RefreshCandidates();foreach(var box in search.GetResults())if(box&&box.healthComponent&&box.healthComponent.alive&&seen.Add(box.healthComponent))yield return box.healthComponent; }
 /// <summary>
 /// Each enemy in range takes half the given damage with no proc.
 /// </summary>
 internal static void Explosion(CharacterBody owner,Vector3 point,float damage,float radius,bool ignite) { foreach(var target in Nearby(owner,point,radius)){var info=Info(owner,target,damage*.5f,0);if(ignite)info.damageType=DamageType.IgniteOnHit;Deal(target,info);}DigitalWeapons.CursorBurst(owner,point,ignite?3:8,radius); }
 /// <summary>
 /// Force is velocity times mass, so each target gets the same speed change; bodies without a motor
 /// use mass 100.
 /// </summary>
 internal static void Move(CharacterBody owner,HealthComponent target,Vector3 velocity,bool floaty) { target.TakeDamageForce(velocity*(target.body.characterMotor?target.body.characterMotor.mass:100f),true,true);if(floaty)DigitalWeapons.Suspend(target.body); }
 /// <summary>
 /// 1 plus 0.05 per streak hit, capped at 20 hits; 5 hits give 1.25, and the maximum is 2.
 /// </summary>
 internal static float SkullSpeed(CharacterBody owner,HealthComponent target,int slot){streaks.TryGetValue((owner,target,slot),out var streak);return 1+Mathf.Min(streak,20)*.05f;}
}
/// <summary>
/// Destroys itself when the run ends or the server stops; Tick creates a new one.
/// </summary>
internal sealed class CursorWorld : MonoBehaviour {
 void FixedUpdate() { if(!Run.instance||!NetworkServer.active){Destroy(gameObject);return;}CursorCombat.ResolveBusy(); }
}
public sealed class CursorAttack : MessageBase {
 public NetworkInstanceId Run,Body,Target; public byte Slot; public Vector3 Origin,Direction; public bool Launch;
 /// <summary>
 /// Direction may be at most about 1.41 long (squared limit 2).
 /// </summary>
 public bool Valid() => Slot < 2 && MicroRules.Coordinate(Origin.x) && MicroRules.Coordinate(Origin.y) && MicroRules.Coordinate(Origin.z) && MicroRules.Coordinate(Direction.x) && MicroRules.Coordinate(Direction.y) && MicroRules.Coordinate(Direction.z) && Direction.sqrMagnitude <= 2;
 /// <summary>
 /// The write order must match the read order in Deserialize.
 /// </summary>
 public override void Serialize(NetworkWriter w) { w.Write(Run);w.Write(Body);w.Write(Target);w.Write(Slot);w.Write(Origin);w.Write(Direction);w.Write(Launch); }
 /// <summary>
 /// An invalid message throws here, before Receive gets it.
 /// </summary>
 public override void Deserialize(NetworkReader r) { Run=r.ReadNetworkId();Body=r.ReadNetworkId();Target=r.ReadNetworkId();Slot=r.ReadByte();Origin=r.ReadVector3();Direction=r.ReadVector3();Launch=r.ReadBoolean();if(!Valid())throw new InvalidOperationException("Invalid cursor attack"); }
}
/// <summary>
/// The effect object lives 0.6 s. Where this machine has authority over the body, it adds or
/// extends suspension to 0.5 s of fixed time.
/// </summary>
public sealed class CursorSuspensionEffect : MonoBehaviour { float until; void Start(){until=Time.time+.6f;var body=GetComponent<EffectComponent>().effectData.ResolveNetworkedObjectReference()?.GetComponent<CharacterBody>();if(body&&Util.HasEffectiveAuthority(body.gameObject))(body.GetComponent<CursorSuspension>()??body.gameObject.AddComponent<CursorSuspension>()).Until=Time.fixedTime+.5f;} void Update(){if(Time.time>=until)Destroy(gameObject);} }
internal sealed class CursorSuspension : MonoBehaviour {
 internal float Until; CharacterBody body; bool custom,useGravity; float gravity; Rigidbody rigid;
 /// <summary>
 /// Saves the original gravity settings once, then zeroes custom gravity on a motor or turns off
 /// rigidbody gravity. Extending Until does not save them again.
 /// </summary>
 void Awake() { body=GetComponent<CharacterBody>(); if(body.characterMotor){custom=body.characterMotor.useCustomGravity;gravity=body.characterMotor.CustomGravity;body.characterMotor.useCustomGravity=true;body.characterMotor.CustomGravity=0;} else { rigid=body.rigidbody;if(rigid){useGravity=rigid.useGravity;rigid.useGravity=false;} } }
 /// <summary>
 /// Removes itself at expiry or on death; OnDestroy then restores the saved gravity.
 /// </summary>
 void FixedUpdate() { if(Time.fixedTime>=Until||!body||!body.healthComponent.alive)Destroy(this); }
 void OnDestroy() { if(body&&body.characterMotor){body.characterMotor.useCustomGravity=custom;body.characterMotor.CustomGravity=gravity;} if(rigid)rigid.useGravity=useGravity; }
}
