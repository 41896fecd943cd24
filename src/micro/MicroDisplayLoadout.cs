/*
 * Every .2 s of unscaled time, finds the network user through the parent mannequin slot, locates
 * this body's slots for the two given skill families, copies the user's loadout, and hands the
 * chosen skill definitions to MicroModel.DisplayWeapons.
 */
using System;
using RoR2;
using RoR2.SurvivorMannequins;
using RoR2.Skills;
using UnityEngine;

namespace Micro {
    /// <summary>Shows a player's synchronized loadout choices on display-only cosmetic clones.</summary>
    public sealed class MicroDisplayLoadout : MonoBehaviour {
        public GameObject BodyPrefab;
        public SkillFamily Primary;
        public SkillFamily Secondary;
        private float next;
        /// <summary>
        /// Reused buffer that CopyLoadout overwrites on each poll.
        /// </summary>
        private readonly Loadout loadout=new Loadout();

        private void Update() {
            // Unscaled time keeps polling going when the game's time scale is changed.
            if (Time.unscaledTime < next) return;
            next = Time.unscaledTime + .2f;
            var controller = GetComponentInParent<SurvivorMannequinSlotController>();
            NetworkUser user = controller ? controller.networkUser : null;
            if (user == null || !user.networkLoadout) return;
            BodyIndex index = BodyCatalog.FindBodyIndex(BodyPrefab);
            if (index == BodyIndex.None) return;
            GenericSkill[] skills = BodyCatalog.GetBodyPrefabSkillSlots(index);
            int primarySlot = Array.FindIndex(skills, skill => skill.skillFamily == Primary);
            int secondarySlot = Array.FindIndex(skills, skill => skill.skillFamily == Secondary);
            // Both families must be present on the body's skill slots, or nothing is shown.
            if (primarySlot < 0 || secondarySlot < 0) return;
            user.networkLoadout.CopyLoadout(loadout);
            uint primaryVariant = loadout.bodyLoadoutManager.GetSkillVariant(index, primarySlot);
            uint secondaryVariant = loadout.bodyLoadoutManager.GetSkillVariant(index, secondarySlot);
            // Out-of-range variant numbers leave the display unchanged.
            if (primaryVariant < Primary.variants.Length && secondaryVariant < Secondary.variants.Length)
                GetComponent<MicroModel>().DisplayWeapons(Primary.variants[primaryVariant].skillDef,
                    Secondary.variants[secondaryVariant].skillDef);
        }
    }
}
