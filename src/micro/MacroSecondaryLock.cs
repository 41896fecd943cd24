/*
 * While a macro primary is equipped, the secondary slot is overridden with a skill that cannot
 * run. Build creates and registers that skill and its text. The component checks every frame, puts
 * the override on the current secondary, and removes it when the macro primary goes away, the
 * secondary skill object changes, or the component is disabled. MacroWeapons detects macro
 * primaries by skill token and derives rate, damage portion and cursor presence from the two
 * selected indices.
 */
using EntityStates;
using EthranetExplorer;
using R2API;
using RoR2;
using RoR2.Skills;
using UnityEngine;

namespace Micro {
    /// <summary>
    /// Both checks return false, so the overridden secondary never fires or shows as ready.
    /// </summary>
    public sealed class MacroLockedSkillDef : SkillDef {
        public override bool CanExecute(GenericSkill slot) => false;
        public override bool IsReady(GenericSkill slot) => false;
    }

    public sealed class MacroSecondaryLock : MonoBehaviour {
        private static MacroLockedSkillDef definition;
        private CharacterBody body;
        private GenericSkill locked;

        internal static void Build(RoR2.ContentManagement.ContentPack pack) {
            definition = ScriptableObject.CreateInstance<MacroLockedSkillDef>();
            definition.name = definition.skillName = "MICROMacroSecondaryLocked";
            definition.skillNameToken = "MICRO_MERGED"; definition.skillDescriptionToken = "MICRO_MERGED_DESC";
            definition.icon = Windows98Assets.Icon("package");
            definition.activationState = new SerializableEntityStateType(typeof(Idle));
            definition.activationStateMachineName = "MICROSecondaryWeapon";
            definition.baseMaxStock = 1; definition.requiredStock = 1;
            LanguageAPI.Add("MICRO_MERGED", "MERGED");
            LanguageAPI.Add("MICRO_MERGED_DESC", "Secondary attacks are disabled while using a Macro primary. Your saved M2 cursor or ICON still contributes to the fusion.");
            pack.skillDefs.Add(new[] { definition });
        }

        private void Awake() { body = GetComponent<CharacterBody>(); }
        /// <summary>
        /// Calling Update from Start applies the lock before the first rendered frame.
        /// </summary>
        private void Start() { Update(); }

        private void Update() {
            if (body && MacroWeapons.Equipped(body)) {
                GenericSkill current = body.skillLocator.secondary;
                // When the secondary skill object changes, the old override is released first, so
                // only one slot carries it at a time.
                if (locked != current) {
                    Release(); current.SetSkillOverride(this, definition, GenericSkill.SkillOverridePriority.Contextual);
                    locked = current;
                }
            }
            else Release();
        }

        private void Release() {
            // Removal passes the same source, definition and priority used when setting it.
            if (locked) locked.UnsetSkillOverride(this, definition, GenericSkill.SkillOverridePriority.Contextual);
            locked = null;
        }
        private void OnDisable() { Release(); }
    }

    internal static class MacroWeapons {
        internal static bool Cursor(CharacterBody body) => body && body.skillLocator.primary.skillDef.skillNameToken == "MICRO_MACROCLICKGUN";
        internal static bool Icon(CharacterBody body) => body && body.skillLocator.primary.skillDef.skillNameToken == "MICRO_MACROPUNCHER";
        /// <summary>
        /// Only slot 0 with the macro click gun gets the rate rule: doubled when both saved
        /// selections are equal.
        /// </summary>
        internal static float CursorRate(CharacterBody body, int slot) => slot==0&&Cursor(body) ? MacroRules.DuplicateRate(CursorCombat.SelectedIndex(body,0), CursorCombat.SelectedIndex(body,1)):1f;
        internal static float IconRate(CharacterBody body, int slot) => slot==0&&Icon(body) ? MacroRules.DuplicateRate(ToolbarCatalog.Index(body.master,DigitalWeaponKind.RedPelletGun), ToolbarCatalog.Index(body.master,DigitalWeaponKind.RocketLauncher)):1f;
        internal static bool Equipped(CharacterBody body)=>!MacroRules.SecondaryAllowed(Cursor(body),Icon(body));
        internal static float CursorPortion(CharacterBody body,int slot)=>slot==0&&Cursor(body)?MacroRules.Portion(CursorCombat.SelectedIndex(body,0),CursorCombat.SelectedIndex(body,1)):1f;
        /// <summary>
        /// True when the slot's own selection matches, or, for slot 0 with the macro click gun,
        /// when slot 1's saved selection matches, so the fused primary gains the secondary cursor's
        /// effects.
        /// </summary>
        internal static bool HasCursor(CharacterBody body,int slot,int index)=>CursorCombat.SelectedIndex(body,slot)==index||(slot==0&&Cursor(body)&&CursorCombat.SelectedIndex(body,1)==index);
        internal static int CursorCarrier(int first,int second)=>MacroRules.CursorCarrier(first,second);
    }
}
