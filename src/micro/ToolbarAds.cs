/*
 * Spawns short-lived advertisement decoys on the server and shows each one as an on-screen
 * billboard on every client. Load must finish before Build runs. Load fetches the turret master
 * that Build turns into an AI-less, idle, 100-health master and body, and it gives an explosion
 * effect to ToolbarCombat. Leave summons a decoy for an owner and records it in the shared ads
 * list. Tick, called from ToolbarCombat.Tick, pulls nearby enemies onto each decoy, removes it
 * after six seconds and makes it explode if it is killed. ToolbarAdVisual sends the listing to
 * clients through its network serialization and draws it with immediate-mode GUI.
 */
using EntityStates;
using EthranetExplorer;
using R2API;
using RoR2;
using RoR2.CharacterAI;
using RoR2.ContentManagement;
using RoR2.Navigation;
using System;
using System.Collections;
using UnityEngine;
using UnityEngine.Networking;
using UnityEngine.ResourceManagement.AsyncOperations;
using static UnityEngine.ScriptableObject;
using Addressables = UnityEngine.AddressableAssets.Addressables;

namespace Micro
{
    internal static class ToolbarAds
    {
        /// <summary>
        /// Fixed time at which the next taunt pass may run. It is shared by all decoys, so enemies
        /// are redirected at most twice per second.
        /// </summary>
        static float nextTaunt;
        /// <summary>
        /// source is the loaded turret master template, and masterPrefab is the registered decoy
        /// clone that Leave summons.
        /// </summary>
        static GameObject source = null, masterPrefab = null;
        /// <summary>
        /// Each asset wait yields until its Addressables handle completes. A failed load throws,
        /// which ends the coroutine before any later asset is requested.
        /// </summary>
        internal static System.Collections.IEnumerator Load()
        {
            AsyncOperationHandle<GameObject> handle = Addressables.LoadAssetAsync<GameObject>("RoR2/Base/Engi/EngiTurretMaster.prefab");
            while (!handle.IsDone) yield return null;

            if (handle.Status != AsyncOperationStatus.Succeeded) throw new System.InvalidOperationException("Advertisement decoy assets unavailable");

            source = (GameObject)handle.Result;
            // Runs the ZipFolder loader to completion inside this coroutine before the explosion
            // effect is requested.
            yield return ZipFolder.Load();

            AsyncOperationHandle<GameObject> explosion = Addressables.LoadAssetAsync<GameObject>("RoR2/Base/Common/VFX/OmniExplosionVFXQuick.prefab");

            while (!explosion.IsDone) yield return null;

            if (explosion.Status != AsyncOperationStatus.Succeeded) throw new System.InvalidOperationException("ICON explosion artwork unavailable");

            ToolbarCombat.ExplosionPrefab = explosion.Result;
        }

        /// <summary>
        /// Must run after Load has set source. It registers the decoy master and body in the
        /// content pack so that MasterSummon can spawn them.
        /// </summary>
        internal static void Build(ContentPack pack)
        {
            masterPrefab = PrefabAPI.InstantiateClone(source, "MICROAdvertisementMaster");

            // Removing the AI and skill drivers, and idling every state machine below, leaves a
            // target that neither chooses targets nor uses skills.
            foreach (var ai in masterPrefab.GetComponents<BaseAI>()) UnityEngine.Object.DestroyImmediate(ai);

            foreach (var driver in masterPrefab.GetComponents<AISkillDriver>()) UnityEngine.Object.DestroyImmediate(driver);

            foreach (var machine in masterPrefab.GetComponents<EntityStateMachine>())
            {
                machine.initialStateType = new SerializableEntityStateType(typeof(Idle));
                machine.mainStateType = machine.initialStateType;
            }

            CharacterMaster master = masterPrefab.GetComponent<CharacterMaster>();
            // The body is cloned as well, so the stat edits below leave the original turret body
            // unchanged.
            GameObject body = PrefabAPI.InstantiateClone(master.bodyPrefab, "MICROAdvertisementBody");
            master.bodyPrefab = body;

            CharacterBody profile = body.GetComponent<CharacterBody>();
            profile.baseNameToken = "MICRO_ADVERTISEMENT";
            // Health is fixed at 100, with no per-level growth and no regen, so a decoy takes the
            // same damage to kill at any level.
            profile.baseMaxHealth = 100f;
            profile.levelMaxHealth = 0f;
            profile.baseRegen = 0f;
            profile.levelRegen = 0f;
            profile.baseDamage = 0f;

            DeathRewards rewards = body.GetComponent<DeathRewards>();
            // Removes the death-reward component so that killing a decoy does not go through it.
            if (rewards) UnityEngine.Object.DestroyImmediate(rewards);

            body.AddComponent<ToolbarAdVisual>();
            pack.bodyPrefabs.Add(new[] { body });
            pack.masterPrefabs.Add(new[] { masterPrefab });

            LanguageAPI.Add("MICRO_ADVERTISEMENT", "ADVERTISEMENT");
        }

        /// <summary>
        /// Server only. Each owner keeps at most two decoys and the world keeps at most eight.
        /// Placing a third decoy removes that owner's oldest one, and a full list drops the oldest
        /// overall; neither removal explodes.
        /// </summary>
        internal static void Leave(CharacterBody owner, Vector3 point, float damageScale = 1f)
        {
            if (!NetworkServer.active) return;

            int owned = 0;

            foreach (Ad advert in ads) if (advert.Owner == owner) owned++;

            // Ads are appended in spawn order, so the first match is this owner's oldest decoy.
            if (owned >= 2) for (int i = 0; i < ads.Count; i++) if (ads[i].Owner == owner) { Remove(i, false); break; }

            if (ads.Count >= 8) Remove(0, false);

            // The decoy spawns one unit above the requested point, on the owner's team, and
            // ignores the team member limit.
            MasterSummon summon = new MasterSummon
            {
                masterPrefab = masterPrefab,
                position = point + Vector3.up,
                rotation = Quaternion.identity,
                summonerBodyObject = owner.gameObject,
                teamIndexOverride = owner.teamComponent.teamIndex,
                useAmbientLevel = false,
                ignoreTeamMemberLimit = true
            };

            CharacterMaster advert = summon.Perform();
            if (advert)
            {
                CharacterBody visual = advert.GetBody();
                // Configure runs only here on the server. Its dirty bit carries the listing to
                // clients.
                if (visual) visual.GetComponent<ToolbarAdVisual>().Configure(DesktopAdvertisements.Choose(owner));

                // Damage is fixed at spawn time: an owner damage of 12 with a scale of 1 stores 12
                // × 4 × 1 = 48 for a later blast. Until gives the decoy six seconds of fixed time.
                ads.Add(new Ad
                {
                    Master = advert,
                    Owner = owner,
                    Point = point,
                    Until = Time.fixedTime + 6f,
                    Damage = owner.damage * 4f * damageScale,
                    Stage = Stage.instance
                });
            }
        }

        internal static void Tick()
        {
            // Clients hold no decoys, so the list is emptied whenever the server is not active.
            if (!NetworkServer.active)
            {
                ads.Clear();
                return;
            }

            bool taunt = Time.fixedTime >= nextTaunt;

            if (taunt) nextTaunt = Time.fixedTime + 0.5f;

            // Walks backwards because Remove deletes entries by index while the loop runs.
            for (int i = ads.Count - 1; i >= 0; i--)
            {
                Ad advert = ads[i];
                CharacterBody visual = advert.Master ? advert.Master.GetBody() : null;

                // Point follows the body, so a blast happens where the decoy actually stands.
                if (visual) advert.Point = visual.corePosition;

                bool valid = Run.instance && advert.Stage == Stage.instance && advert.Owner && advert.Owner.healthComponent.alive && !advert.Owner.inventory.inventoryDisabled;
                bool gone = !advert.Master || advert.Master.IsDeadAndOutOfLivesServer();

                // Only a decoy killed while its owner is still valid explodes. Expiry, a stage
                // change, owner death or a disabled inventory remove it without a blast.
                if (!valid || gone || Time.fixedTime >= advert.Until) { Remove(i, valid && gone); continue; }

                if (!taunt || !visual) continue;

                // 324 is 18 squared, so every hostile AI within 18 units of the decoy gets the
                // decoy as its current enemy, with full attention.
                foreach (BaseAI ai in UnityEngine.Object.FindObjectsOfType<BaseAI>())
                    if (ai && ai.body && ScrollHooks.Enemies(advert.Owner, ai.body) && (ai.body.corePosition - advert.Point).sqrMagnitude <= 324f)
                    {
                        ai.currentEnemy.gameObject = visual.gameObject;
                        ai.enemyAttention = 1f;
                    }
            }
        }

        static void Remove(int index, bool explode)
        {
            Ad advert = ads[index];

            ads.RemoveAt(index);

            // The blast has radius 8, uses the Damage stored at spawn and never crits.
            if (explode) ToolbarCombat.Blast(advert.Owner, advert.Point, 8f, advert.Damage, false);
            if (advert.Master)
            {
                // The body is destroyed first, then the master's network object, so that both go
                // away on every client.
                advert.Master.DestroyBody();
                NetworkServer.Destroy(advert.Master.gameObject);
            }
        }

        /// <summary>
        /// Server-side registry of live decoys in spawn order; index 0 is the oldest.
        /// </summary>
        static readonly System.Collections.Generic.List<Ad> ads = new System.Collections.Generic.List<Ad>();

        /// <summary>
        /// Record of one decoy: its master, owner, last known position, expiry time, blast damage
        /// and the stage it was spawned on.
        /// </summary>
        sealed class Ad
        {
            internal CharacterMaster Master;
            internal CharacterBody Owner;
            internal Vector3 Point;
            internal float Until;
            internal float Damage;
            internal Stage Stage;
        }
    }
    /// <summary>
    /// Networked component on each decoy body. It holds the listing shown on screen and draws it
    /// locally on each client.
    /// </summary>
    public sealed class ToolbarAdVisual : NetworkBehaviour
    {
        /// <summary>
        /// An item of -1 means no listing yet, so no icon is looked up. The default name and status
        /// stay until Configure or deserialization replaces them.
        /// </summary>
        int item = -1, variant = 0;
        string itemName = "Ukeletsy", status = "HAND-CRAFTED FINDS";
        uint price;
        CharacterBody body;
        Sprite icon;

        internal void Configure(DesktopAdListing listing)
        {
            item = listing.SourceItem;
            variant = listing.Variant;
            price = listing.Price;
            itemName = listing.Name;
            status = listing.Status;
            // Names are cut to 160 characters, the same limit that OnDeserialize enforces on
            // clients.
            if (itemName.Length > 160) itemName = itemName.Substring(0, 160);
            // Marks the object dirty so the next sync calls OnSerialize.
            SetDirtyBit(1u);
        }

        void Start()
        {
            body = GetComponent<CharacterBody>();
            // Hides the turret model, so the decoy is seen only through OnGUI.
            foreach (Renderer renderer in GetComponentsInChildren<Renderer>()) renderer.forceRenderingOff = true;
        }

        void Update()
        {
            if (!body) return;
            // The icon lookup is retried every frame until it returns a sprite, which then also
            // becomes the body's portrait.
            if (!icon && item >= 0) icon = DesktopAdvertisements.Icon(item, variant);
            if (icon) body.portraitIcon = icon.texture;
        }

        void OnGUI()
        {
            Camera camera = Camera.main;

            if (!camera || !body || !body.healthComponent.alive) return;

            Vector3 world = body.corePosition, screen = camera.WorldToScreenPoint(world);
            // A non-positive depth means the decoy is behind the camera.
            if (screen.z <= 0f) return;

            Vector3 ray = world - camera.transform.position;

            // Skips drawing when world geometry lies between the camera and the decoy.
            if (Physics.Raycast(camera.transform.position, ray.normalized, ray.magnitude, LayerIndex.world.mask)) return;

            // Width is twice the on-screen span of 1.8 world units, capped at 400 px. If 1.8 units
            // project to 60 px, the box is 120 px wide; anything under 35 px is not drawn.
            float width = Mathf.Min(400f, Mathf.Abs(camera.WorldToScreenPoint(world + camera.transform.right * 1.8f).x - screen.x) * 2f);

            if (width < 35f) return;

            float height = width * .65f;
            // The GUI matrix and depth are saved so that the finally block restores them, even if
            // drawing throws.
            Matrix4x4 old = GUI.matrix;
            int depth = GUI.depth;

            GUI.matrix = Matrix4x4.identity;
            GUI.depth = 1000;

            try
            {
                // GUI y grows downward, so screen.y is flipped against Screen.height to centre the
                // box on the body.
                Rect box = new Rect(screen.x - width / 2, Screen.height - screen.y - height / 2, width, height);

                DesktopUI.Panel(box);
                DesktopUI.Fill(new Rect(box.x + 3, box.y + 3, width - 6, height * .16f), new Color(0, 0, .5f));

                // Font sizes scale with width but have floors: at a width of 200, header is 10 and
                // detail is 12.
                int header = Mathf.Max(8, Mathf.RoundToInt(width / 20)), detail = Mathf.Max(9, Mathf.RoundToInt(width / 17));

                DesktopUI.Label(new Rect(box.x + 5, box.y + 3, width - 10, height * .16f), "UKELETSY - SPECIAL OFFER!", header, Color.white, TextAnchor.MiddleCenter);

                if (!icon && item >= 0) icon = DesktopAdvertisements.Icon(item, variant);
                if (icon) GUI.DrawTexture(new Rect(box.x + width * .04f, box.y + height * .23f, width * .32f, height * .6f), icon.texture, ScaleMode.ScaleToFit, true);

                DesktopUI.Label(new Rect(box.x + width * .39f, box.y + height * .22f, width * .57f, height * .4f), itemName, detail, Color.black, TextAnchor.MiddleCenter);
                DesktopUI.Label(new Rect(box.x + width * .39f, box.y + height * .64f, width * .57f, height * .24f), status, header, new Color(.1f, .4f, .1f), TextAnchor.MiddleCenter);

            }
            finally
            {
                GUI.matrix = old;
                GUI.depth = depth;
            }
        }

        /// <summary>
        /// Writes every field on each call and returns true. variant goes out as one byte, and the
        /// field order must match OnDeserialize.
        /// </summary>
        public override bool OnSerialize(NetworkWriter writer, bool initialState)
        {
            writer.Write(item);
            writer.Write((byte)variant);
            writer.Write(price);
            writer.Write(itemName);
            writer.Write(status);
            return true;
        }

        public override void OnDeserialize(NetworkReader reader, bool initialState)
        {
            item = reader.ReadInt32();
            variant = reader.ReadByte();
            price = reader.ReadUInt32();
            itemName = reader.ReadString();
            status = reader.ReadString();

            // Values outside these ranges throw, which rejects the update.
            if (item < -1 || item > 100000 || variant >= 10 || itemName.Length > 160 || status.Length > 100) throw new InvalidOperationException("Invalid Ukeletsy advertisement");

            // Clearing the icon makes Update and OnGUI look it up again for the new item.
            icon = null;
        }
    }
}
