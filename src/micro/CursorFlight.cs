/*
 * Server-side networked cursor projectiles for index 6 (homing) and index 8 (rocket). Build makes
 * the registered prefab with transform sync. Launch instantiates it on the server, fills owner,
 * slot, index and speed, picks a target for index 6, then spawns it. The initial serialize payload
 * carries those values to clients, which validate them. On the server each physics step
 * sphere-casts the move, then hits the nearest enemy or wall, pierces, or advances; flights die
 * after 4 s, and a static counter caps server flights at 128.
 */
using System.Collections.Generic;
using EthranetExplorer;
using RoR2;
using R2API;
using UnityEngine;
using UnityEngine.Networking;

namespace Micro {
    public sealed class CursorFlight : NetworkBehaviour {
        private static GameObject prefab;
        /// <summary>
        /// Counts live flights created by Launch on the server; only instances marked counted
        /// decrement it on destroy.
        /// </summary>
        private static int population;
        /// <summary>
        /// Enemies already hit; they are excluded from later casts, so a piercing flight damages
        /// each one at most once.
        /// </summary>
        private readonly HashSet<HealthComponent> pierced = new HashSet<HealthComponent>();
        private CharacterBody owner; private NetworkInstanceId ownerId;
        private int slot, index; private float age, speed;
        private Vector3 direction, launchOrigin; private HealthComponent target;
        private SpriteRenderer image; private bool counted;

        internal static void Build(RoR2.ContentManagement.ContentPack pack, Transform templates) {
            prefab = new GameObject("MICROCursorFlight"); prefab.transform.SetParent(templates, false);
            prefab.AddComponent<NetworkIdentity>();
            NetworkTransform transform = prefab.AddComponent<NetworkTransform>();
            transform.transformSyncMode = NetworkTransform.TransformSyncMode.SyncTransform;
            transform.syncRotationAxis = NetworkTransform.AxisSyncMode.None;
            // About 20 position updates per second; moves under .01 units are not sent.
            transform.sendInterval = .05f; transform.interpolateMovement = 1f; transform.movementTheshold = .01f;
            prefab.AddComponent<CursorFlight>(); PrefabAPI.RegisterNetworkPrefab(prefab); pack.networkedObjectPrefabs.Add(new[] { prefab });
        }

        internal static void Launch(CharacterBody body, int slot, int index, Vector3 origin, Vector3 direction, HealthComponent chosen = null) {
            if (!NetworkServer.active || population >= 128) return;
            GameObject instance = Object.Instantiate(prefab); instance.transform.position = origin;
            CursorFlight flight = instance.GetComponent<CursorFlight>();
            flight.owner = body; flight.ownerId = body.netId; flight.launchOrigin = origin;
            flight.slot = slot; flight.index = index; flight.direction = direction.normalized;
            // Rockets roll a speed from 100 to 200; other flights store 35, and movement reads
            // this field only for index 8.
            flight.speed = index == 8 ? CursorRules.RocketSpeed(Random.value) : 35f;
            // Only server instances set counted, so client copies never change the population.
            flight.counted = true; population++;
            if (index == 6) {
                // A supplied live target wins; otherwise a 25 degree, 120 unit line-of-sight cone
                // search sorted by angle supplies the first result.
                if (chosen && chosen.alive) flight.target = chosen;
                else {
                    BullseyeSearch search = new BullseyeSearch {
                        searchOrigin = origin, searchDirection = direction, maxAngleFilter = 25f,
                        maxDistanceFilter = 120f,
                        teamMaskFilter = TeamMask.GetEnemyTeams(body.teamComponent.teamIndex),
                        sortMode = BullseyeSearch.SortMode.Angle, filterByLoS = true
                    };
                    search.RefreshCandidates(); foreach (HurtBox candidate in search.GetResults()) { flight.target = candidate.healthComponent; break; }
                }
            }
            // Fields are set before Spawn so the initial OnSerialize payload carries them.
            instance.SetActive(true); NetworkServer.Spawn(instance);
        }

        private void Start() {
            image = new GameObject("Cursor projectile").AddComponent<SpriteRenderer>();
            // Start runs on server and clients; on clients index comes from OnDeserialize.
            image.transform.SetParent(transform, false); image.sprite = CursorCatalog.Profile(index)?.Icon;
        }
        private void Update() {
            if (image && Camera.main) {
                // Billboards the sprite toward the camera; index 6 also spins one turn per second.
                image.transform.rotation = Camera.main.transform.rotation;
                if (index == 6) image.transform.Rotate(0f, 0f, Time.time * 360f);
            }
        }
        private void FixedUpdate() {
            if (!NetworkServer.active) return;
            age += Time.fixedDeltaTime;
            if (!owner || !owner.healthComponent.alive || age > 4f ||
                owner.inventory.inventoryDisabled) { NetworkServer.Destroy(gameObject); return; }
            // With cursor 12 selected, a flight is destroyed once it is more than 10 units from
            // its launch point (squared distance 100).
            if (MacroWeapons.HasCursor(owner, slot, 12)) {
                if ((transform.position - launchOrigin).sqrMagnitude > 100f) { NetworkServer.Destroy(gameObject); return; }
            }
            if (index == 6 && target && target.alive)
                direction = Vector3.RotateTowards(direction, (target.body.corePosition - transform.position).normalized,
                    Time.fixedDeltaTime * CursorRules.HomingRate(index), 0);
            // Units per second: rockets use their rolled speed; others use 35 scaled by SkullSpeed
            // while a target exists.
            float distance = index == 8 ? speed : 35f * (target ? CursorCombat.SkullSpeed(owner, target, slot) : 1f);
            Vector3 start = transform.position, step = direction * distance * Time.fixedDeltaTime; RaycastHit[] hits;
            HealthComponent hit = null; bool boundary = false; float nearest = float.MaxValue; Vector3 impact = start + step;
            // Trigger colliders are included in the cast, along with world and entity hurtbox
            // layers.
            hits = Physics.SphereCastAll(start, .25f, direction, step.magnitude, LayerIndex.world.mask | LayerIndex.entityPrecise.mask, QueryTriggerInteraction.Collide);
            // Inside this loop index is the hit counter, not the cursor index field. Only live,
            // unpierced enemies or world geometry count, and the nearest wins.
            for (int index = 0; index < hits.Length; index++) {
                RaycastHit currentHit = hits[index]; HurtBox box = currentHit.collider.GetComponent<HurtBox>();
                HealthComponent candidate = box ? box.healthComponent : null;
                bool enemy = candidate && candidate.alive && candidate.body && !pierced.Contains(candidate) && ScrollHooks.Enemies(owner, candidate.body);
                bool world = (LayerIndex.world.mask & (1 << currentHit.collider.gameObject.layer)) != 0;
                // E.g. a wall at distance 3 and an enemy at 2: the enemy is kept, hit is set and
                // boundary stays false.
                if ((enemy || world) && currentHit.distance < nearest) { nearest = currentHit.distance; impact = currentHit.point; hit = enemy ? candidate : null; boundary = !enemy; }
            }
            if (hit) {
                pierced.Add(hit); CursorCombat.Hit(owner, hit, slot, impact, index, false, 1f);
                // With cursor 4 the flight pierces, hopping .4 units past the impact and
                // continuing next step.
                if (MacroWeapons.HasCursor(owner, slot, 4)) transform.position = impact + direction * .4f;
                else NetworkServer.Destroy(gameObject);
            } else if (boundary) {
                // Rockets explode on walls with radius 5, dealing owner damage times coefficient 1
                // times the macro portion (.5 when two distinct cursors are fused).
                if (index == 8) CursorCombat.Explosion(owner, impact, owner.damage * CursorRules.DamageCoefficient(8) * MacroWeapons.CursorPortion(owner, slot), 5f, false);
                NetworkServer.Destroy(gameObject);
            } else transform.position += step;
        }

        public override bool OnSerialize(NetworkWriter writer, bool initial) {
            // Only the spawn payload is sent; position afterwards comes from NetworkTransform.
            if (!initial) return false;
            writer.Write(ownerId); writer.Write((byte)slot); writer.Write((byte)index); writer.Write(speed); return true;
        }
        public override void OnDeserialize(NetworkReader reader, bool initial) {
            if (!initial) return; ownerId = reader.ReadNetworkId(); slot = reader.ReadByte(); index = reader.ReadByte(); speed = reader.ReadSingle();
            // Rejects slot above 1, any index other than 6 or 8, and speeds that are NaN or
            // outside 1 to 200; the fixed 35 passes.
            if (slot > 1 || (index != 6 && index != 8) || float.IsNaN(speed) || speed < 1f || speed > 200f) throw new System.InvalidOperationException("Invalid cursor flight");
        }
        /// <summary>
        /// The Max keeps the counter from going below zero.
        /// </summary>
        private void OnDestroy() { if (counted) population = Mathf.Max(0, population - 1); }
    }
}
