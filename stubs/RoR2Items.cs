// Stand-in for the game (RoR2): items, equipment and the inventory that holds them, pickups,
// purchases and interactors. The inventory keeps equipment in sets of slots as the game does; the
// members the mod reaches by reflection or name have that name and shape.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.CompilerServices;
using UnityEngine;
using UnityEngine.Networking;

namespace RoR2
{
    public enum ItemIndex { None = -1 }
    public enum EquipmentIndex { None = -1 }
    public enum PickupIndex { None = -1 }
    public enum ItemTier { Tier1, Tier2, Tier3, Lunar, Boss, NoTier }
    public enum ItemTag { Any, Damage, Healing, Utility, AIBlacklist, WorldUnique, BrotherBlacklist, CannotCopy, CannotDuplicate, CannotSteal }
    public enum CostTypeIndex { None, Money, PercentHealth, Equipment }

    public sealed class ItemDef : ScriptableObject
    {
        public ItemIndex itemIndex = ItemIndex.None;
        public string nameToken, pickupToken, descriptionToken, loreToken;
        [SerializeField] private ItemTier deprecatedTier;
        public ItemTier tier => deprecatedTier;
        public bool canRemove = true, hidden;
        public Sprite pickupIconSprite; public ItemTag[] tags = new ItemTag[0];
    }
    public sealed class EquipmentDef : ScriptableObject { public EquipmentIndex equipmentIndex; public string nameToken; }
    public static class ItemCatalog
    {
        public static readonly List<ItemDef> itemDefs = new List<ItemDef>();
        public static void Add(ItemDef def) { if (def.itemIndex == ItemIndex.None) { def.itemIndex = (ItemIndex)itemDefs.Count; itemDefs.Add(def); } }
        public static ItemDef GetItemDef(ItemIndex index) => index >= 0 && (int)index < itemDefs.Count ? itemDefs[(int)index] : null;
    }

    public struct EquipmentState
    {
        public readonly EquipmentIndex equipmentIndex; public readonly Run.FixedTimeStamp chargeFinishTime; public readonly byte charges; public bool dirty;
        public EquipmentState(EquipmentIndex equipmentIndex, Run.FixedTimeStamp chargeFinishTime, byte charges, bool isDisabled)
        { this.equipmentIndex = equipmentIndex; this.chargeFinishTime = chargeFinishTime; this.charges = charges; dirty = true; }
        public static readonly EquipmentState empty = new EquipmentState(EquipmentIndex.None, default, 0, false);
    }
    public struct EquipmentLocation { public uint slot; public uint set; }

    public sealed class Inventory : NetworkBehaviour
    {
        readonly Dictionary<ItemIndex, int> permanent = new Dictionary<ItemIndex, int>();
        EquipmentState[][] sets = { new[] { EquipmentState.empty } };
        readonly List<byte> activeSet = new List<byte> { 0 };
        public bool inventoryDisabled;
        // The item that grants each extra equipment set, as the game's Coupler-like items do.
        public static ItemDef extraSetItem;
        public int GetItemCountPermanent(ItemIndex index) => permanent.TryGetValue(index, out var n) ? n : 0;
        public int GetItemCountTotal(ItemIndex index) => GetItemCountPermanent(index);
        public int GetItemCountEffective(ItemIndex index) => inventoryDisabled ? 0 : GetItemCountTotal(index);
        public void GiveItemPermanent(ItemIndex index, int count = 1) { permanent[index] = GetItemCountPermanent(index) + count; RecalculateEquipmentSetsServer(); }
        public IEnumerable<(ItemIndex item, int count)> Items => permanent.Where(p => p.Value > 0).Select(p => (p.Key, p.Value));
        public byte equipmentSetCount { [MethodImpl(MethodImplOptions.NoInlining)] get => (byte)sets.Length; }
        // Sets the number of equipment sets from the count of items that grant one: one set, plus one
        // a stack of the total count, of which only the accessible ones may be active.
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void RecalculateEquipmentSetsServer()
        {
            var item = extraSetItem ? extraSetItem.itemIndex : ItemIndex.None;
            int total = GetItemCountTotal(item);
            int accessible = GetItemCountEffective(item);
            int count = 1 + total;
            if (count != sets.Length)
            {
                var next = new EquipmentState[count][];
                for (int i = 0; i < count; i++) next[i] = i < sets.Length ? sets[i] : new[] { EquipmentState.empty };
                sets = next;
            }
            for (int slot = 0; slot < activeSet.Count; slot++) if (activeSet[slot] > accessible) activeSet[slot] = 0;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        private bool SetEquipmentInternal(ref EquipmentState equipmentState, ref EquipmentLocation location)
        {
            if (location.set >= sets.Length) return false;
            var set = sets[location.set];
            if (location.slot >= set.Length) { Array.Resize(ref set, (int)location.slot + 1); for (int i = 0; i < set.Length; i++) if (set[i].equipmentIndex == 0 && !set[i].dirty) set[i] = EquipmentState.empty; sets[location.set] = set; }
            set[location.slot] = equipmentState;
            return true;
        }
        public void SetEquipment(EquipmentState state, uint slot, uint set) { var location = new EquipmentLocation { slot = slot, set = set }; SetEquipmentInternal(ref state, ref location); }
        public void SetEquipmentIndex(EquipmentIndex index) => SetEquipment(new EquipmentState(index, Run.FixedTimeStamp.now, 1, false), 0, GetActiveEquipmentSetInSlot(0));
        public EquipmentState GetEquipment(uint slot, uint set) => set < sets.Length && slot < sets[set].Length ? sets[set][slot] : EquipmentState.empty;
        public uint GetActiveEquipmentSetInSlot(uint slot) => slot < activeSet.Count ? activeSet[(int)slot] : 0u;
        public void SetActiveEquipmentSet(byte set) { if (set < sets.Length) activeSet[0] = set; }
        public EquipmentIndex currentEquipmentIndex => GetEquipment(0, GetActiveEquipmentSetInSlot(0)).equipmentIndex;
    }

    public sealed class Interactor : MonoBehaviour { }
    public interface IInteractable { string GetContextString(Interactor activator); void OnInteractionBegin(Interactor activator); }

    public sealed class PickupDef { public PickupIndex pickupIndex; public EquipmentIndex equipmentIndex = EquipmentIndex.None; public ItemIndex itemIndex = ItemIndex.None; }
    public static class PickupCatalog
    {
        public static readonly List<PickupDef> entries = new List<PickupDef>();
        public static PickupDef GetPickupDef(PickupIndex index) => index >= 0 && (int)index < entries.Count ? entries[(int)index] : null;
        public static PickupIndex FindPickupIndex(EquipmentIndex equipment)
        {
            var found = entries.FirstOrDefault(e => e.equipmentIndex == equipment);
            // An equipment with no entry gets a new one here; the game's catalog returns
            // PickupIndex.none for it instead.
            if (found == null) { found = new PickupDef { pickupIndex = (PickupIndex)entries.Count, equipmentIndex = equipment }; entries.Add(found); }
            return found.pickupIndex;
        }
    }
    public struct UniquePickup { public PickupIndex pickupIndex; }
    public sealed class GenericPickupController : MonoBehaviour, IInteractable
    {
        public UniquePickup pickup;
        public string GetContextString(Interactor activator) => "Pick up";
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void OnInteractionBegin(Interactor activator) =>
            On.RoR2.GenericPickupController.onInteractionBegin.Wrap<On.RoR2.GenericPickupController.orig_OnInteractionBegin>((s, a) => s.Grant(a), (h, o) => (s, a) => h(o, s, a))(this, activator);
        // Equipment goes into the active set's slot, and what stood there is dropped.
        void Grant(Interactor activator)
        {
            var body = activator ? activator.GetComponent<CharacterBody>() : null;
            var def = PickupCatalog.GetPickupDef(pickup.pickupIndex);
            if (!body || !body.inventory || def == null) return;
            // The old equipment is overwritten here, while the game drops it as a new pickup.
            if (def.equipmentIndex != EquipmentIndex.None) body.inventory.SetEquipmentIndex(def.equipmentIndex);
            else if (def.itemIndex != ItemIndex.None) body.inventory.GiveItemPermanent(def.itemIndex);
            Destroy(gameObject);
        }
    }
    public sealed class PurchaseInteraction : MonoBehaviour, IInteractable
    {
        public string displayNameToken; public CostTypeIndex costType; public int cost; public bool available = true;
        public readonly List<Interactor> Buyers = new List<Interactor>();
        public string GetContextString(Interactor activator) => Language.GetString(displayNameToken);
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool CanBeAffordedByInteractor(Interactor activator) =>
            On.RoR2.PurchaseInteraction.canBeAfforded.Wrap<On.RoR2.PurchaseInteraction.orig_CanBeAffordedByInteractor>((s, a) => s.Affordable(a), (h, o) => (s, a) => h(o, s, a))(this, activator);
        bool Affordable(Interactor activator)
        {
            var body = activator ? activator.GetComponent<CharacterBody>() : null;
            if (!body) return false;
            switch (costType)
            {
                case CostTypeIndex.Equipment: return body.inventory && body.inventory.currentEquipmentIndex != EquipmentIndex.None;
                case CostTypeIndex.Money: return body.master && body.master.money >= cost;
                // Any other cost type, percent health included, is affordable here and costs
                // nothing, while the game requires and takes that share of health.
                default: return true;
            }
        }
        public void OnInteractionBegin(Interactor activator)
        {
            if (!available || !CanBeAffordedByInteractor(activator)) return;
            var body = activator.GetComponent<CharacterBody>();
            if (costType == CostTypeIndex.Equipment) body.inventory.SetEquipmentIndex(EquipmentIndex.None);
            if (costType == CostTypeIndex.Money) body.master.money -= (uint)cost;
            Buyers.Add(activator);
        }
    }
    public sealed class GenericDisplayNameProvider : MonoBehaviour
    {
        public string displayToken;
        public string GetDisplayName() => Language.GetString(displayToken);
    }

    public sealed class EquipmentSlot : MonoBehaviour
    {
        public CharacterBody characterBody => GetComponent<CharacterBody>();
        public readonly List<EquipmentIndex> Used = new List<EquipmentIndex>();
        /// <summary>
        /// Records the use and always reports success; the game's runs the equipment's effect and
        /// can report failure.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool PerformEquipmentAction(EquipmentDef equipmentDef) =>
            On.RoR2.EquipmentSlot.performEquipmentAction.Wrap<On.RoR2.EquipmentSlot.orig_PerformEquipmentAction>((s, e) => { s.Used.Add(e.equipmentIndex); return true; }, (h, o) => (s, e) => h(o, s, e))(this, equipmentDef);
        // Uses the equipment in the active set, as the equipment key does.
        public bool Execute()
        {
            var body = characterBody; var index = body && body.inventory ? body.inventory.currentEquipmentIndex : EquipmentIndex.None;
            // Charges and cooldown are not checked here, as they are in the game.
            return index != EquipmentIndex.None && PerformEquipmentAction(EquipmentCatalog.Get(index));
        }
    }
    public static class EquipmentCatalog
    {
        static readonly Dictionary<EquipmentIndex, EquipmentDef> defs = new Dictionary<EquipmentIndex, EquipmentDef>();
        /// <summary>
        /// An unknown index gets a new def here, where the game's catalog gives null.
        /// </summary>
        public static EquipmentDef Get(EquipmentIndex index) { if (!defs.TryGetValue(index, out var d)) defs[index] = d = new EquipmentDef { equipmentIndex = index, name = "Equipment" + (int)index }; return d; }
    }
}
