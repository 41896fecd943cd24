/*
 * Gives MICRO characters a permanent second equipment set that holds the Portable Computer. Build
 * must run before Ensure, because Ensure reads Starter.itemIndex. Install rewrites Inventory's
 * set-count calculation so its counts pass through EquipmentCount, and it puts a guard in front of
 * equipment writes. When a body with a MicroController starts on the server, Ensure grants the
 * Coupler, recalculates the sets and writes the Portable Computer into slot 0, set 1; the
 * restoring flag lets that one write past the guard. Pickup and purchase hooks handle the case
 * where set 1 is active, an activation hook blocks equipment use while browsing, and Dispose
 * removes every hook.
 */
using System.Collections.Generic;
using System.Reflection;
using System;
using EthranetExplorer;
using MonoMod.Cil;
using MonoMod.RuntimeDetour;
using R2API;
using RoR2;
using RoR2.ContentManagement;
using UnityEngine;
using UnityEngine.Networking;
namespace Micro{static class MicroEquipment{internal static ItemDef Starter=null;
/// <summary>
/// Inventories known to belong to MICRO bodies. Started and Ensure add to it, and only Dispose
/// clears it.
/// </summary>
static readonly HashSet<Inventory> owners=new HashSet<Inventory>();
/// <summary>
/// restoring is true only inside Ensure's own write, so AllowWrite lets the Portable Computer
/// placement through.
/// </summary>
static ILHook nativeSets,equipmentWrite;static bool restoring;
/// <summary>
/// A null or destroyed inventory is never MICRO. Registered inventories answer at once; any other
/// inventory is checked through its master's current body for a MicroController.
/// </summary>
internal static bool IsMicro(Inventory inv){if(!inv)return false;if(owners.Contains(inv))return true;
return inv.GetComponent<CharacterMaster>()?.GetBody()?.GetComponent<MicroController>()!=null;}
/// <summary>
/// Looks up by exact parameter types, including non-public methods. It throws instead of returning
/// null, so a missing member fails at the call site.
/// </summary>
static MethodInfo Method(string name,params Type[] arguments)=>typeof(Inventory).GetMethod(name,BindingFlags.Instance|BindingFlags.Public|BindingFlags.NonPublic,null,arguments,null)??throw new MissingMethodException("Inventory."+name);
/// <summary>
/// The hook runs after each call to GetItemCountTotal or GetItemCountEffective and replaces the
/// count it returned with EquipmentCount's result.
/// </summary>
internal static void Install(){nativeSets=new ILHook(Method("RecalculateEquipmentSetsServer"),il=>{var c=new ILCursor(il);int hits=0;while(c.TryGotoNext(MoveType.After,i=>i.Operand is Mono.Cecil.MethodReference m
		&&m.DeclaringType.FullName=="RoR2.Inventory"&&(m.Name=="GetItemCountTotal"||m.Name=="GetItemCountEffective"))){
	// The native count is already on the stack; pushing this supplies the Inventory, and the
	// delegate's int result replaces the count.
	c.Emit(Mono.Cecil.Cil.OpCodes.Ldarg_0);c.EmitDelegate<Func<int,Inventory,int>>(EquipmentCount);hits++;}
	// Exactly two rewritten calls are required. Any other number throws inside the manipulator, so
	// the hook is never applied.
	if(hits!=2)throw new InvalidOperationException("Native Coupler calculation changed; expected total and accessible equipment counts");});
var location=typeof(Inventory).Assembly.GetType("RoR2.EquipmentLocation")??throw new TypeLoadException("EquipmentLocation");
// The guard goes at the start of SetEquipmentInternal, where argument 1 is the ref EquipmentState
// and argument 2 is the ref EquipmentLocation.
equipmentWrite=new ILHook(Method("SetEquipmentInternal",typeof(EquipmentState).MakeByRefType(),location.MakeByRefType()),il=>{var c=new ILCursor(il);var allowed=c.DefineLabel();
c.Emit(Mono.Cecil.Cil.OpCodes.Ldarg_0);c.Emit(Mono.Cecil.Cil.OpCodes.Ldarg_2);c.Emit(Mono.Cecil.Cil.OpCodes.Ldfld,location.GetField("slot"));c.Emit(Mono.Cecil.Cil.OpCodes.Ldarg_2);c.Emit(Mono.Cecil.Cil.OpCodes.Ldfld,location.GetField("set"));
c.Emit(Mono.Cecil.Cil.OpCodes.Ldarg_1);c.Emit(Mono.Cecil.Cil.OpCodes.Ldfld,typeof(EquipmentState).GetField("equipmentIndex"));
// If AllowWrite returns false, the method returns 0 at once and writes nothing; otherwise
// execution jumps to the untouched original body.
c.EmitDelegate<Func<Inventory,uint,uint,EquipmentIndex,bool>>(AllowWrite);c.Emit(Mono.Cecil.Cil.OpCodes.Brtrue,allowed);c.Emit(Mono.Cecil.Cil.OpCodes.Ldc_I4_0);c.Emit(Mono.Cecil.Cil.OpCodes.Ret);c.MarkLabel(allowed);});
On.RoR2.GenericPickupController.OnInteractionBegin+=Pickup;CharacterBody.onBodyStartGlobal+=Started;On.RoR2.PurchaseInteraction.CanBeAffordedByInteractor+=Afford;On.RoR2.EquipmentSlot.PerformEquipmentAction+=Activate;}
internal static void Build(ContentPack pack){var texture=new Texture2D(2,2,TextureFormat.RGBA32,false){name="MICRO Desktop Coupler",filterMode=FilterMode.Point};
// LoadImage replaces the 2×2 placeholder with the embedded PNG's own size, which the sprite
// rectangle below then reads.
using(var png=typeof(Plugin).Assembly.GetManifestResourceStream("Micro.DesktopCoupler.png"))using(var bytes=new System.IO.MemoryStream()){png.CopyTo(bytes);ImageConversion.LoadImage(texture,bytes.ToArray());}
Starter=ScriptableObject.CreateInstance<ItemDef>();Starter.name="MICRODesktopCoupler";Starter.nameToken="MICRO_DESKTOP_COUPLER_NAME";Starter.pickupToken="MICRO_DESKTOP_COUPLER_PICKUP";Starter.descriptionToken="MICRO_DESKTOP_COUPLER_DESC";Starter.loreToken="MICRO_DESKTOP_COUPLER_LORE";
// deprecatedTier is set through reflection whatever its access level. With canRemove false the
// item stays in the inventory.
typeof(ItemDef).GetField("deprecatedTier",BindingFlags.Instance|BindingFlags.Public|BindingFlags.NonPublic).SetValue(Starter,ItemTier.NoTier);Starter.canRemove=false;Starter.hidden=false;Starter.pickupIconSprite=Sprite.Create(texture,new Rect(0,0,texture.width,texture.height),new Vector2(.5f,.5f));
var tags=new List<ItemTag>{ItemTag.Utility,ItemTag.WorldUnique,ItemTag.AIBlacklist,ItemTag.BrotherBlacklist,ItemTag.CannotCopy};
// These tags are parsed by name, and any name the running ItemTag enum lacks is skipped without
// error.
foreach(var name in new[]{"IgnoreForDropList","CannotDuplicate","CannotTransform","RebirthBlacklist","DevotionBlacklist","CommandArtifactBlacklist","CannotMagnify","IgnoreSafekeep"})
if(Enum.TryParse<ItemTag>(name,out var tag))tags.Add(tag);Starter.tags=tags.ToArray();
LanguageAPI.Add(Starter.nameToken,"Desktop Coupler");LanguageAPI.Add(Starter.pickupToken,"A permanent extra equipment set with a Portable Computer.");LanguageAPI.Add(Starter.descriptionToken,"Hold an additional equipment in a second set. Hold interact and press equipment to switch. MICRO's Portable Computer cannot be removed.");LanguageAPI.Add(Starter.loreToken,"Always keep a backup desktop.");
pack.itemDefs.Add(new[]{Starter});}
/// <summary>
/// Passes the native count and the permanent Coupler count to MicroRules. The Coupler count is 0
/// until Build has created Starter.
/// </summary>
static int EquipmentCount(int native,Inventory inv)=>MicroRules.EquipmentCount(native,Starter?inv.GetItemCountPermanent(Starter.itemIndex):0);
/// <summary>
/// Only a MICRO inventory's slot 0, set 1 is guarded, and only the Portable Computer may be written
/// there. For example, equipment X going to slot 0, set 1 outside Ensure is rejected.
/// </summary>
static bool AllowWrite(Inventory inv,uint slot,uint set,EquipmentIndex equipment)=>restoring||!IsMicro(inv)||!(slot==0&&set==1&&equipment!=Ethranet.PortableComputerIndex);
static void Started(CharacterBody body){if(!NetworkServer.active||!body.GetComponent<MicroController>()||!body.inventory)return;owners.Add(body.inventory);Ensure(body);}
internal static void Ensure(CharacterBody body){if(!NetworkServer.active||!body||!body.inventory)return;var inv=body.inventory;owners.Add(inv);if(inv.GetItemCountPermanent(Starter.itemIndex)==0)inv.GiveItemPermanent(Starter.itemIndex,1);
// The recalculation has to come first so the Coupler's extra set exists. With fewer than two sets
// there is no set 1 to fill.
Method("RecalculateEquipmentSetsServer").Invoke(inv,Array.Empty<object>());if((byte)Method("get_equipmentSetCount").Invoke(inv,Array.Empty<object>())<2)return;
// If the Portable Computer is already in place, nothing is rewritten, so calling Ensure again
// costs no write.
var first=(EquipmentState)Method("GetEquipment",typeof(uint),typeof(uint)).Invoke(inv,new object[]{0U,1U});if(first.equipmentIndex==Ethranet.PortableComputerIndex)return;
// The finally block clears restoring even when the reflected call throws, so the guard never stays
// open.
restoring=true;try{var state=typeof(EquipmentState).GetConstructor(new[]{typeof(EquipmentIndex),typeof(Run.FixedTimeStamp),typeof(byte),typeof(bool)}).Invoke(new object[]{Ethranet.PortableComputerIndex,Run.FixedTimeStamp.now,(byte)1,false});
Method("SetEquipment",typeof(EquipmentState),typeof(uint),typeof(uint)).Invoke(inv,new[]{state,0U,1U});}finally{restoring=false;}}
/// <summary>
/// When a MICRO body picks up equipment while slot 0 has set 1 active, this switches to set 0
/// first. Otherwise the write guard would reject the new equipment.
/// </summary>
static void Pickup(On.RoR2.GenericPickupController.orig_OnInteractionBegin orig,GenericPickupController pickup,Interactor interactor){
var body=interactor?interactor.GetComponent<CharacterBody>():null;var def=pickup?PickupCatalog.GetPickupDef(pickup.pickup.pickupIndex):null;
if(body&&body.GetComponent<MicroController>()&&body.inventory&&def!=null&&def.equipmentIndex!=EquipmentIndex.None&&(uint)Method("GetActiveEquipmentSetInSlot",typeof(uint)).Invoke(body.inventory,new object[]{0U})==1)
Method("SetActiveEquipmentSet",typeof(byte)).Invoke(body.inventory,new object[]{(byte)0});orig(pickup,interactor);}
/// <summary>
/// The pattern `is var m` always matches; Unity's bool conversion then rejects a missing
/// controller. While Browsing, the result is false and the original method never runs.
/// </summary>
static bool Activate(On.RoR2.EquipmentSlot.orig_PerformEquipmentAction orig,EquipmentSlot slot,EquipmentDef equipment)
=>!((slot.characterBody?slot.characterBody.GetComponent<MicroController>():null) is var m&&m&&m.Browsing)&&orig(slot,equipment);
/// <summary>
/// Equipment-cost purchases report that they cannot be afforded while a MICRO body has set 1 active
/// in slot 0, the set holding the Portable Computer.
/// </summary>
static bool Afford(On.RoR2.PurchaseInteraction.orig_CanBeAffordedByInteractor orig,PurchaseInteraction purchase,Interactor interactor){
var body=interactor?interactor.GetComponent<CharacterBody>():null;
if(purchase.costType==CostTypeIndex.Equipment&&body&&body.inventory&&IsMicro(body.inventory)&&(uint)Method("GetActiveEquipmentSetInSlot",typeof(uint)).Invoke(body.inventory,new object[]{0U})==1)return false;
return orig(purchase,interactor);}
/// <summary>
/// Starter and the registered content are left in place; only the hooks and the owner set are torn
/// down.
/// </summary>
internal static void Dispose(){CharacterBody.onBodyStartGlobal-=Started;On.RoR2.PurchaseInteraction.CanBeAffordedByInteractor-=Afford;On.RoR2.EquipmentSlot.PerformEquipmentAction-=Activate;On.RoR2.GenericPickupController.OnInteractionBegin-=Pickup;nativeSets?.Dispose();nativeSets=null;equipmentWrite?.Dispose();equipmentWrite=null;owners.Clear();}}}
