/*
 * Handles toolbar attacks on the server and provides helpers that deal their damage. A client with
 * authority over its body calls Request, which sends a ToolbarAttack message to the server; on a
 * host it goes straight to Accept. Receive checks that the sending connection owns the named body.
 * Accept applies its gates and a per-body, per-slot rate limit kept in limits, then launches a
 * shot. Tick, which also drives ToolbarAds.Tick, registers the handler once the server is active
 * and clears the rate state when the run changes.
 */
using EthranetExplorer;
using R2API;
using RoR2;
using RoR2.CharacterAI;
using RoR2.Navigation;
using System;
using System.Collections.Generic;
using UnityEngine;
using UnityEngine.Networking;
using static UnityEngine.ScriptableObject;
using Random = UnityEngine.Random;

namespace Micro
{
    internal static class ToolbarCombat
    {
        internal static GameObject ExplosionPrefab = null;
        /// <summary>
        /// Keyed by body and slot. The value holds the last refill time, the stored charge, the
        /// last accepted serial and the accepted count.
        /// </summary>
        static readonly Dictionary<(CharacterBody, int), (float, float, uint, int)> limits = new Dictionary<(CharacterBody, int), (float, float, uint, int)>();
        /// <summary>
        /// Message id used both to send requests and to register the server handler.
        /// </summary>
        const short Id = 29213;
        static bool registered;
        static Run run;
        /// <summary>
        /// Request increments this before use, so the first message carries 1, which Valid requires
        /// to be nonzero.
        /// </summary>
        static uint serial;

        internal static void Install()
        {
            UsbLinks.Install();
            // Slot 0 maps to primary, 1 to secondary and any other slot to utility. A
            // MicroController body whose skill in that slot is MICRO_PUNCHER qualifies; otherwise
            // only slots 0 and 1 qualify, and only when MacroWeapons.Icon is true.
            ToolbarCatalog.SlotAvailable = (body, slot) =>
            {
                if (body && body.GetComponent<MicroController>())
                {
                    GenericSkill skill = slot == 0 ? body.skillLocator.primary : slot == 1 ? body.skillLocator.secondary : body.skillLocator.utility;

                    if (skill.skillDef.skillNameToken == "MICRO_PUNCHER") return true;
                }

                return slot < 2 && MacroWeapons.Icon(body);
            };
        }

        internal static void Dispose()
        {
            UsbLinks.Dispose();

            if (registered && NetworkServer.active) NetworkServer.UnregisterHandler(Id);
            registered = false;
            limits.Clear();

            ToolbarCatalog.SlotAvailable = null;
        }

        internal static void Tick()
        {
            // A new run clears every budget, so old charges and serials do not carry over.
            if (run != Run.instance)
            {
                run = Run.instance;
                limits.Clear();
            }

            if (NetworkServer.active && !registered)
            {
                NetworkServer.RegisterHandler(Id, Receive);
                registered = true;
            }

            // Resetting the flag lets the handler be registered again when a server starts later.
            if (!NetworkServer.active) registered = false;

            // Keys are copied to a list first, because removing entries while enumerating a
            // dictionary throws.
            foreach ((CharacterBody body, int slot) in new List<(CharacterBody, int)>(limits.Keys))
                if (!body) limits.Remove((body, slot));

            ToolbarAds.Tick();
        }

        internal static void Request(CharacterBody owner, int slot, Vector3 origin, Vector3 direction)
        {
            if (!owner.hasAuthority || !Run.instance) return;

            ToolbarAttack message = new ToolbarAttack
            {
                Run = Run.instance.netId,
                Body = owner.netId,
                Slot = (byte)slot,
                Origin = origin,
                Direction = direction,
                Serial = ++serial
            };

            // A host handles its own request directly; a remote client sends it under Id.
            if (NetworkServer.active) Accept(owner, message);
            else NetworkManager.singleton.client?.Send(Id, message);
        }

        static void Receive(NetworkMessage message)
        {
            ToolbarAttack attack = message.ReadMessage<ToolbarAttack>();

            if (!Run.instance || attack.Run != Run.instance.netId) return;

            GameObject owner = Util.FindNetworkObject(attack.Body);
            CharacterBody body = owner ? owner.GetComponent<CharacterBody>() : null;
            PlayerCharacterMasterController player = body && body.master ? body.master.GetComponent<PlayerCharacterMasterController>() : null;

            // Drops messages whose body belongs to a different connection, so a client can only
            // fire for its own player.
            if (!player || !player.networkUser || player.networkUser.connectionToClient != message.conn) return;

            Accept(body, attack);
        }

        static void Accept(CharacterBody owner, ToolbarAttack msg)
        {
            // Among the other gates, the origin must lie within 10 units (100 squared) of the
            // body's core.
            if (!NetworkServer.active || !msg.Valid() || !owner || !owner.healthComponent.alive || owner.inventory.inventoryDisabled || !owner.GetComponent<MicroController>() || owner.GetComponent<MicroController>().Browsing || (msg.Slot == 1 && MacroWeapons.Equipped(owner)) || ToolbarCatalog.SlotAvailable?.Invoke(owner, msg.Slot) != true || (msg.Origin - owner.corePosition).sqrMagnitude > 100f) return;

            (CharacterBody, int) key = (owner, msg.Slot);
            float now = Time.fixedTime;

            if (!limits.TryGetValue(key, out (float T, float A, uint Serial, int Count) budget)) budget = (now, 4f, 0u, 0);
            // The signed difference accepts only newer serials, even across uint wraparound, so
            // replayed or out-of-order messages are dropped.
            if (unchecked((int)(msg.Serial - budget.Serial)) <= 0) return;

            // Token bucket that holds at most 4 charges. For example, 0.5 charge left at time 1.0,
            // a request at 1.2, attack speed 1 and rate 1 give 0.5 + 0.2 × 4 = 1.3, so the shot
            // fires and leaves 0.3.
            float charge = Mathf.Min(4f, budget.A + Mathf.Max(0f, now - budget.T) * Mathf.Max(4f, owner.attackSpeed * 4f) * MacroWeapons.IconRate(owner, msg.Slot));
            if (charge < 1f) return;
            limits[key] = (now, charge - 1f, msg.Serial, budget.Count + 1);

            int catalog = ToolbarCatalog.Index(owner.master, msg.Slot == 0 ? DigitalWeaponKind.Blaster : DigitalWeaponKind.Cash);

            // Only slot 0 on a body with MacroWeapons.Icon passes true as the last launch
            // argument.
            if (msg.Slot == 0 && MacroWeapons.Icon(owner))
                ToolbarShot.Launch(owner, catalog, 0, msg.Origin, msg.Direction.normalized, owner.damage * ToolbarRules.DamageCoefficient(catalog), 1f, true);
            else
                ToolbarShot.Launch(owner, catalog, 0, msg.Origin, msg.Direction.normalized, owner.damage * ToolbarRules.DamageCoefficient(catalog), 1f, false);
        }

        internal static void Debuff(CharacterBody target)
        {
            BuffDef[] buffs = new[] { RoR2Content.Buffs.Slow50, RoR2Content.Buffs.Cripple, RoR2Content.Buffs.Weak, RoR2Content.Buffs.HealingDisabled };

            // Applies one of the four debuffs at random, for 5 seconds.
            target.AddTimedBuff(buffs[Random.Range(0, buffs.Length)], 5f);
        }

        internal static void Damage(CharacterBody owner, HealthComponent target, float damage, float proc, bool crit, bool ignite = false)
        {
            if (!owner || !owner.healthComponent.alive || owner.inventory.inventoryDisabled || !target || !target.alive) return;
            DamageInfo info = CursorCombat.Info(owner, target, damage, proc);
            info.crit = crit;

            // Ignite replaces the damage type set by CursorCombat.Info rather than adding to it.
            if (ignite) info.damageType = DamageType.IgniteOnHit;

            CursorCombat.Deal(target, info);
        }

        internal static void Blast(CharacterBody owner, Vector3 point, float radius, float damage, bool crit, bool ignite = false)
        {
            foreach (HealthComponent target in CursorCombat.Nearby(owner, point, radius)) Damage(owner, target, damage, 0f, crit, ignite);
            // The effect is scaled to the blast radius and sent to clients.
            if (ExplosionPrefab) EffectManager.SpawnEffect(ExplosionPrefab, new EffectData { origin = point, scale = radius }, true);
        }
    }

    public sealed class ToolbarAttack : MessageBase
    {
        public NetworkInstanceId Run, Body;
        public byte Slot;
        public Vector3 Origin, Direction;
        public uint Serial;
        /// <summary>
        /// Direction must be close to unit length, with a squared length between 0.5 and 1.5.
        /// </summary>
        public bool Valid() => Slot < 2 && Serial != 0 && MicroRules.Coordinate(Origin.x) && MicroRules.Coordinate(Origin.y) && MicroRules.Coordinate(Origin.z) && MicroRules.Coordinate(Direction.x) && MicroRules.Coordinate(Direction.y) && MicroRules.Coordinate(Direction.z) && Direction.sqrMagnitude > .5f && Direction.sqrMagnitude < 1.5f;
        public override void Serialize(NetworkWriter w) { w.Write(Run); w.Write(Body); w.Write(Slot); w.Write(Origin); w.Write(Direction); w.Write(Serial); }
        public override void Deserialize(NetworkReader r)
        {
            Run = r.ReadNetworkId(); Body = r.ReadNetworkId(); Slot = r.ReadByte(); Origin = r.ReadVector3(); Direction = r.ReadVector3(); Serial = r.ReadUInt32();
            // Throwing here stops an invalid message from ever reaching Receive's checks.
            if (!Valid()) throw new InvalidOperationException("Invalid toolbar attack");
        }
    }
}
